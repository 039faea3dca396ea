Imports MFC_Edit.Utility
Imports System.ComponentModel
Imports System.Media

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frmMain))
        Me.labFsw10b.Visible = False
        Me.labFsw09a.AutoEllipsis = True
        Me.labFsw09a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw09a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw09a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw09a.ForeColor = System.Drawing.Color.White
        Me.labFsw09a.Location = New System.Drawing.Point(251, 123)
        Me.labFsw09a.Name = "labFsw09a"
        Me.labFsw09a.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labFsw09a.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw09a.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw09a.RoundedOpacity = CType(255, Byte)
        Me.labFsw09a.RoundedRadius = 6
        Me.labFsw09a.Size = New System.Drawing.Size(110, 32)
        Me.labFsw09a.TabIndex = 12
        Me.labFsw09a.Tag = "9"
        Me.labFsw09a.Text = "Patch 3"
        Me.labFsw09a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw09a.UseCompatibleTextRendering = True
        Me.labFsw09a.UseMnemonic = False
        Me.labFsw09b.AutoEllipsis = True
        Me.labFsw09b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw09b.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw09b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw09b.ForeColor = System.Drawing.Color.White
        Me.labFsw09b.Location = New System.Drawing.Point(251, 154)
        Me.labFsw09b.Name = "labFsw09b"
        Me.labFsw09b.RoundedBackColor = System.Drawing.Color.DarkGray
        Me.labFsw09b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw09b.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw09b.RoundedOpacity = CType(255, Byte)
        Me.labFsw09b.RoundedRadius = 6
        Me.labFsw09b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw09b.TabIndex = 13
        Me.labFsw09b.Tag = "9"
        Me.labFsw09b.Text = "none"
        Me.labFsw09b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw09b.UseCompatibleTextRendering = True
        Me.labFsw09b.UseMnemonic = False
        Me.labFsw09b.Visible = False
        Me.labFsw10a.AutoEllipsis = True
        Me.labFsw10a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw10a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw10a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw10a.ForeColor = System.Drawing.Color.White
        Me.labFsw10a.Location = New System.Drawing.Point(365, 123)
        Me.labFsw10a.Name = "labFsw10a"
        Me.labFsw10a.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labFsw10a.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw10a.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw10a.RoundedOpacity = CType(255, Byte)
        Me.labFsw10a.RoundedRadius = 6
        Me.labFsw10a.Size = New System.Drawing.Size(110, 32)
        Me.labFsw10a.TabIndex = 15
        Me.labFsw10a.Tag = "10"
        Me.labFsw10a.Text = "Patch 4"
        Me.labFsw10a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw10a.UseCompatibleTextRendering = True
        Me.labFsw10a.UseMnemonic = False
        Me.labFsw08b.AutoEllipsis = True
        Me.labFsw08b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw08b.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw08b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw08b.ForeColor = System.Drawing.Color.White
        Me.labFsw08b.Location = New System.Drawing.Point(137, 154)
        Me.labFsw08b.Name = "labFsw08b"
        Me.labFsw08b.RoundedBackColor = System.Drawing.Color.DarkGray
        Me.labFsw08b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw08b.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw08b.RoundedOpacity = CType(255, Byte)
        Me.labFsw08b.RoundedRadius = 6
        Me.labFsw08b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw08b.TabIndex = 10
        Me.labFsw08b.Tag = "8"
        Me.labFsw08b.Text = "none"
        Me.labFsw08b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw08b.UseCompatibleTextRendering = True
        Me.labFsw08b.UseMnemonic = False
        Me.labFsw08b.Visible = False
        Me.labFsw11a.AutoEllipsis = True
        Me.labFsw11a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw11a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw11a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw11a.ForeColor = System.Drawing.Color.White
        Me.labFsw11a.Location = New System.Drawing.Point(479, 123)
        Me.labFsw11a.Name = "labFsw11a"
        Me.labFsw11a.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labFsw11a.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw11a.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw11a.RoundedOpacity = CType(255, Byte)
        Me.labFsw11a.RoundedRadius = 6
        Me.labFsw11a.Size = New System.Drawing.Size(110, 32)
        Me.labFsw11a.TabIndex = 18
        Me.labFsw11a.Tag = "11"
        Me.labFsw11a.Text = "Backtrack"
        Me.labFsw11a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw11a.UseCompatibleTextRendering = True
        Me.labFsw11a.UseMnemonic = False
        Me.labFsw07b.AutoEllipsis = True
        Me.labFsw07b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw07b.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFsw07b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw07b.ForeColor = System.Drawing.Color.White
        Me.labFsw07b.Location = New System.Drawing.Point(23, 154)
        Me.labFsw07b.Name = "labFsw07b"
        Me.labFsw07b.RoundedBackColor = System.Drawing.Color.DarkGray
        Me.labFsw07b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw07b.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFsw07b.RoundedOpacity = CType(255, Byte)
        Me.labFsw07b.RoundedRadius = 6
        Me.labFsw07b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw07b.TabIndex = 7
        Me.labFsw07b.Tag = "7"
        Me.labFsw07b.Text = "none"
        Me.labFsw07b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw07b.UseCompatibleTextRendering = True
        Me.labFsw07b.UseMnemonic = False
        Me.labFsw07b.Visible = False
        Me.labFswPedal1DescA.AutoSize = True
        Me.labFswPedal1DescA.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal1DescA.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFswPedal1DescA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labFswPedal1DescA.Location = New System.Drawing.Point(1045, 283)
        Me.labFswPedal1DescA.Name = "labFswPedal1DescA"
        Me.labFswPedal1DescA.Size = New System.Drawing.Size(22, 18)
        Me.labFswPedal1DescA.TabIndex = 19
        Me.labFswPedal1DescA.Text = "↑"
        Me.labFswPedal1BS2.AutoSize = True
        Me.labFswPedal1BS2.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal1BS2.Location = New System.Drawing.Point(1026, 259)
        Me.labFswPedal1BS2.Name = "labFswPedal1BS2"
        Me.labFswPedal1BS2.Size = New System.Drawing.Size(35, 18)
        Me.labFswPedal1BS2.TabIndex = 17
        Me.labFswPedal1BS2.Text = "BS-2"
        Me.labFswPedal1BS2.Visible = False
        Me.labFswModelImage.BackColor = System.Drawing.Color.Transparent
        Me.labFswModelImage.ImageIndex = 4
        Me.labFswModelImage.ImageList = Me.imgTbModels
        Me.labFswModelImage.Location = New System.Drawing.Point(371, 33)
        Me.labFswModelImage.Name = "labFswModelImage"
        Me.labFswModelImage.Size = New System.Drawing.Size(173, 74)
        Me.labFswModelImage.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.labFswModelImage, "Select your TB model on the toolbar above.")
        Me.imgTbModels.ImageStream = CType(resources.GetObject("imgTbModels.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTbModels.TransparentColor = System.Drawing.Color.White
        Me.imgTbModels.Images.SetKeyName(0, "TB-5_top-150x70.jpg")
        Me.imgTbModels.Images.SetKeyName(1, "TB-6P_top-150x70.jpg")
        Me.imgTbModels.Images.SetKeyName(2, "TB-8_top-150x70.jpg")
        Me.imgTbModels.Images.SetKeyName(3, "TB-11P_top-150x70.jpg")
        Me.imgTbModels.Images.SetKeyName(4, "TB-12_top-150x70.jpg")
        Me.labFswPedal2DescA.AutoSize = True
        Me.labFswPedal2DescA.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal2DescA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labFswPedal2DescA.Location = New System.Drawing.Point(1045, 386)
        Me.labFswPedal2DescA.Name = "labFswPedal2DescA"
        Me.labFswPedal2DescA.Size = New System.Drawing.Size(22, 18)
        Me.labFswPedal2DescA.TabIndex = 25
        Me.labFswPedal2DescA.Text = "↑"
        Me.labFswPedal2BS2.AutoSize = True
        Me.labFswPedal2BS2.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal2BS2.Location = New System.Drawing.Point(1026, 362)
        Me.labFswPedal2BS2.Name = "labFswPedal2BS2"
        Me.labFswPedal2BS2.Size = New System.Drawing.Size(35, 18)
        Me.labFswPedal2BS2.TabIndex = 23
        Me.labFswPedal2BS2.Text = "BS-2"
        Me.labPedal2.AutoSize = True
        Me.labPedal2.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2.Location = New System.Drawing.Point(935, 362)
        Me.labPedal2.Name = "labPedal2"
        Me.labPedal2.Size = New System.Drawing.Size(60, 18)
        Me.labPedal2.TabIndex = 22
        Me.labPedal2.Tag = "2"
        Me.labPedal2.Text = "Pedal #2"
        Me.labPedal1.AutoSize = True
        Me.labPedal1.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1.Location = New System.Drawing.Point(935, 259)
        Me.labPedal1.Name = "labPedal1"
        Me.labPedal1.Size = New System.Drawing.Size(60, 18)
        Me.labPedal1.TabIndex = 16
        Me.labPedal1.Tag = "1"
        Me.labPedal1.Text = "Pedal #1"
        Me.labPedal0.AutoSize = True
        Me.labPedal0.BackColor = System.Drawing.Color.Transparent
        Me.labPedal0.ForeColor = System.Drawing.Color.Black
        Me.labPedal0.Location = New System.Drawing.Point(935, 158)
        Me.labPedal0.Name = "labPedal0"
        Me.labPedal0.Size = New System.Drawing.Size(100, 18)
        Me.labPedal0.TabIndex = 11
        Me.labPedal0.Tag = "0"
        Me.labPedal0.Text = "Onboard Pedal"
        Me.labFswPedal0DescB.AutoSize = True
        Me.labFswPedal0DescB.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal0DescB.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFswPedal0DescB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labFswPedal0DescB.Location = New System.Drawing.Point(1045, 213)
        Me.labFswPedal0DescB.Name = "labFswPedal0DescB"
        Me.labFswPedal0DescB.Size = New System.Drawing.Size(16, 18)
        Me.labFswPedal0DescB.TabIndex = 15
        Me.labFswPedal0DescB.Text = "B"
        Me.labFswPedal0DescA.AutoSize = True
        Me.labFswPedal0DescA.BackColor = System.Drawing.Color.Transparent
        Me.labFswPedal0DescA.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFswPedal0DescA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labFswPedal0DescA.Location = New System.Drawing.Point(1045, 185)
        Me.labFswPedal0DescA.Name = "labFswPedal0DescA"
        Me.labFswPedal0DescA.Size = New System.Drawing.Size(17, 18)
        Me.labFswPedal0DescA.TabIndex = 13
        Me.labFswPedal0DescA.Text = "A"
        Me.labPedal1b.AutoEllipsis = True
        Me.labPedal1b.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1b.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPedal1b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal1b.ForeColor = System.Drawing.Color.White
        Me.labPedal1b.Location = New System.Drawing.Point(937, 307)
        Me.labPedal1b.Name = "labPedal1b"
        Me.labPedal1b.RoundedBackColor = System.Drawing.Color.DarkGray
        Me.labPedal1b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPedal1b.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPedal1b.RoundedOpacity = CType(255, Byte)
        Me.labPedal1b.RoundedRadius = 6
        Me.labPedal1b.Size = New System.Drawing.Size(110, 22)
        Me.labPedal1b.TabIndex = 20
        Me.labPedal1b.Tag = "5"
        Me.labPedal1b.Text = "none"
        Me.labPedal1b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labPedal1b.UseMnemonic = False
        Me.labPedal1a.AutoEllipsis = True
        Me.labPedal1a.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPedal1a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal1a.ForeColor = System.Drawing.Color.White
        Me.labPedal1a.Location = New System.Drawing.Point(937, 276)
        Me.labPedal1a.Name = "labPedal1a"
        Me.labPedal1a.RoundedBackColor = System.Drawing.Color.MediumOrchid
        Me.labPedal1a.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPedal1a.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPedal1a.RoundedOpacity = CType(255, Byte)
        Me.labPedal1a.RoundedRadius = 6
        Me.labPedal1a.Size = New System.Drawing.Size(110, 32)
        Me.labPedal1a.TabIndex = 18
        Me.labPedal1a.Tag = "1"
        Me.labPedal1a.Text = "Wah"
        Me.labPedal1a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labPedal1a.UseMnemonic = False
        Me.labPedal0b.AutoEllipsis = True
        Me.labPedal0b.BackColor = System.Drawing.Color.Transparent
        Me.labPedal0b.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPedal0b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal0b.ForeColor = System.Drawing.Color.White
        Me.labPedal0b.Location = New System.Drawing.Point(937, 209)
        Me.labPedal0b.Name = "labPedal0b"
        Me.labPedal0b.RoundedBackColor = System.Drawing.Color.DarkGray
        Me.labPedal0b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPedal0b.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPedal0b.RoundedOpacity = CType(255, Byte)
        Me.labPedal0b.RoundedRadius = 6
        Me.labPedal0b.Size = New System.Drawing.Size(110, 22)
        Me.labPedal0b.TabIndex = 14
        Me.labPedal0b.Tag = "4"
        Me.labPedal0b.Text = "none"
        Me.labPedal0b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labPedal0b.UseMnemonic = False
        Me.labPedal0a.AutoEllipsis = True
        Me.labPedal0a.BackColor = System.Drawing.Color.Transparent
        Me.labPedal0a.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPedal0a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal0a.ForeColor = System.Drawing.Color.White
        Me.labPedal0a.Location = New System.Drawing.Point(937, 178)
        Me.labPedal0a.Name = "labPedal0a"
        Me.labPedal0a.RoundedBackColor = System.Drawing.Color.MediumOrchid
        Me.labPedal0a.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPedal0a.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPedal0a.RoundedOpacity = CType(255, Byte)
        Me.labPedal0a.RoundedRadius = 6
        Me.labPedal0a.Size = New System.Drawing.Size(110, 32)
        Me.labPedal0a.TabIndex = 12
        Me.labPedal0a.Tag = "0"
        Me.labPedal0a.Text = "Volume"
        Me.labPedal0a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labPedal0a.UseMnemonic = False
        Me.tabPatches.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabPatches.Controls.Add(Me.labHasOverrides)
        Me.tabPatches.Controls.Add(Me.grpPatchReselect)
        Me.tabPatches.Controls.Add(Me.labWarnNoPcMsg)
        Me.tabPatches.Controls.Add(Me.optPatchMsgCustom)
        Me.tabPatches.Controls.Add(Me.optPatchMsgDefault)
        Me.tabPatches.Controls.Add(Me.labPatchName)
        Me.tabPatches.Controls.Add(Me.pnlPatches)
        Me.tabPatches.Controls.Add(Me.txtPatchName)
        Me.tabPatches.Controls.Add(Me.labPatchTitle)
        Me.tabPatches.Controls.Add(Me.butPatchMsgDown)
        Me.tabPatches.Controls.Add(Me.butPatchMsgUp)
        Me.tabPatches.Controls.Add(Me.butPatchMsgRemove)
        Me.tabPatches.Controls.Add(Me.butPatchMsgEdit)
        Me.tabPatches.Controls.Add(Me.butPatchMsgAdd)
        Me.tabPatches.Controls.Add(Me.labPatchAbout)
        Me.tabPatches.Controls.Add(Me.lstPatchMessages)
        Me.tabPatches.Controls.Add(Me.grpMidiPc)
        Me.tabPatches.Location = New System.Drawing.Point(4, 27)
        Me.tabPatches.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabPatches.Name = "tabPatches"
        Me.tabPatches.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabPatches.Size = New System.Drawing.Size(1075, 546)
        Me.tabPatches.TabIndex = 1
        Me.tabPatches.Text = "  Patches  "
        Me.labHasOverrides.BackColor = System.Drawing.Color.Transparent
        Me.labHasOverrides.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labHasOverrides.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHasOverrides.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labHasOverrides.Image = CType(resources.GetObject("labHasOverrides.Image"), System.Drawing.Image)
        Me.labHasOverrides.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labHasOverrides.Location = New System.Drawing.Point(364, WM_RBUTTONDOWN)
        Me.labHasOverrides.Name = "labHasOverrides"
        Me.labHasOverrides.Size = New System.Drawing.Size(244, 18)
        Me.labHasOverrides.TabIndex = 17
        Me.labHasOverrides.Text = "This patch uses overridden footswitches"
        Me.labHasOverrides.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labHasOverrides.Visible = False
        Me.grpPatchReselect.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpPatchReselect.Controls.Add(Me.labPatchReselectEffect)
        Me.grpPatchReselect.Controls.Add(Me.optPatchEffect)
        Me.grpPatchReselect.Controls.Add(Me.optPatchBack)
        Me.grpPatchReselect.Controls.Add(Me.optPatchReset)
        Me.grpPatchReselect.Controls.Add(Me.labReselect)
        Me.grpPatchReselect.Controls.Add(Me.optPatchToggle)
        Me.grpPatchReselect.Location = New System.Drawing.Point(749, 95)
        Me.grpPatchReselect.Name = "grpPatchReselect"
        Me.grpPatchReselect.Size = New System.Drawing.Size(240, 246)
        Me.grpPatchReselect.TabIndex = 15
        Me.grpPatchReselect.TabStop = False
        Me.grpPatchReselect.Text = " Re-Select Patch "
        Me.ToolTip.SetToolTip(Me.grpPatchReselect, "Hold time is used for additional footswitch options")
        Me.labPatchReselectEffect.AutoEllipsis = True
        Me.labPatchReselectEffect.BackColor = System.Drawing.Color.Transparent
        Me.labPatchReselectEffect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPatchReselectEffect.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchReselectEffect.ForeColor = System.Drawing.Color.White
        Me.labPatchReselectEffect.Location = New System.Drawing.Point(62, 203)
        Me.labPatchReselectEffect.Name = "labPatchReselectEffect"
        Me.labPatchReselectEffect.RoundedBackColor = System.Drawing.Color.Green
        Me.labPatchReselectEffect.RoundedBorderColor = System.Drawing.Color.Black
        Me.labPatchReselectEffect.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labPatchReselectEffect.RoundedOpacity = CType(255, Byte)
        Me.labPatchReselectEffect.RoundedRadius = 6
        Me.labPatchReselectEffect.Size = New System.Drawing.Size(110, 32)
        Me.labPatchReselectEffect.TabIndex = 5
        Me.labPatchReselectEffect.Tag = "3"
        Me.labPatchReselectEffect.Text = "Chorus"
        Me.labPatchReselectEffect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPatchEffect.AutoSize = True
        Me.optPatchEffect.BackColor = System.Drawing.Color.Transparent
        Me.optPatchEffect.Location = New System.Drawing.Point(24, 180)
        Me.optPatchEffect.Name = "optPatchEffect"
        Me.optPatchEffect.Size = New System.Drawing.Size(144, 22)
        Me.optPatchEffect.TabIndex = 4
        Me.optPatchEffect.Tag = "Effect"
        Me.optPatchEffect.Text = "Control an effect ..."
        Me.ToolTip.SetToolTip(Me.optPatchEffect, "A toggle effect can be turned ON and OFF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A select effect will send its ON messages")
        Me.optPatchEffect.UseVisualStyleBackColor = False
        Me.optPatchBack.AutoSize = True
        Me.optPatchBack.BackColor = System.Drawing.Color.Transparent
        Me.optPatchBack.Location = New System.Drawing.Point(24, 102)
        Me.optPatchBack.Name = "optPatchBack"
        Me.optPatchBack.Size = New System.Drawing.Size(194, 22)
        Me.optPatchBack.TabIndex = 2
        Me.optPatchBack.Tag = "Backtrack"
        Me.optPatchBack.Text = "Backtrack to Previous Patch"
        Me.optPatchBack.UseVisualStyleBackColor = False
        Me.optPatchReset.AutoSize = True
        Me.optPatchReset.BackColor = System.Drawing.Color.Transparent
        Me.optPatchReset.Checked = True
        Me.optPatchReset.Location = New System.Drawing.Point(24, 74)
        Me.optPatchReset.Name = "optPatchReset"
        Me.optPatchReset.Size = New System.Drawing.Size(122, 22)
        Me.optPatchReset.TabIndex = 1
        Me.optPatchReset.TabStop = True
        Me.optPatchReset.Tag = "Reset"
        Me.optPatchReset.Text = "Reset the Patch"
        Me.optPatchReset.UseVisualStyleBackColor = False
        Me.labReselect.BackColor = System.Drawing.Color.Transparent
        Me.labReselect.Location = New System.Drawing.Point(21, 26)
        Me.labReselect.Name = "labReselect"
        Me.labReselect.Size = New System.Drawing.Size(168, 43)
        Me.labReselect.TabIndex = 0
        Me.labReselect.Text = "When selecting this current patch again:"
        Me.optPatchToggle.BackColor = System.Drawing.Color.Transparent
        Me.optPatchToggle.Location = New System.Drawing.Point(24, 130)
        Me.optPatchToggle.Name = "optPatchToggle"
        Me.optPatchToggle.Size = New System.Drawing.Size(155, 44)
        Me.optPatchToggle.TabIndex = 3
        Me.optPatchToggle.Tag = "Toggle"
        Me.optPatchToggle.Text = "Toggle between this patch and patch ..."
        Me.optPatchToggle.UseVisualStyleBackColor = False
        Me.labWarnNoPcMsg.BackColor = System.Drawing.Color.Transparent
        Me.labWarnNoPcMsg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarnNoPcMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labWarnNoPcMsg.Location = New System.Drawing.Point(750, 395)
        Me.labWarnNoPcMsg.Name = "labWarnNoPcMsg"
        Me.labWarnNoPcMsg.Size = New System.Drawing.Size(225, 118)
        Me.labWarnNoPcMsg.TabIndex = 16
        Me.labWarnNoPcMsg.Text = "WARNING:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "There is no " &
    "program change or message for this patch." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Howe" &
    "ver, this could be used just to reset effects without changing a program."
        Me.optPatchMsgCustom.AutoSize = True
        Me.optPatchMsgCustom.BackColor = System.Drawing.Color.Transparent
        Me.optPatchMsgCustom.Location = New System.Drawing.Point(477, 365)
        Me.optPatchMsgCustom.Name = "optPatchMsgCustom"
        Me.optPatchMsgCustom.Size = New System.Drawing.Size(136, 22)
        Me.optPatchMsgCustom.TabIndex = 5
        Me.optPatchMsgCustom.Text = "Custom Messages"
        Me.ToolTip.SetToolTip(Me.optPatchMsgCustom, "Messages for ONLY this patch.")
        Me.optPatchMsgCustom.UseVisualStyleBackColor = False
        Me.optPatchMsgDefault.AutoSize = True
        Me.optPatchMsgDefault.BackColor = System.Drawing.Color.Transparent
        Me.optPatchMsgDefault.Checked = True
        Me.optPatchMsgDefault.Location = New System.Drawing.Point(323, 365)
        Me.optPatchMsgDefault.Name = "optPatchMsgDefault"
        Me.optPatchMsgDefault.Size = New System.Drawing.Size(135, 22)
        Me.optPatchMsgDefault.TabIndex = 4
        Me.optPatchMsgDefault.TabStop = True
        Me.optPatchMsgDefault.Text = "Default Messages"
        Me.ToolTip.SetToolTip(Me.optPatchMsgDefault, "Messages for ALL patches that don't use custom messages.")
        Me.optPatchMsgDefault.UseVisualStyleBackColor = False
        Me.labPatchName.AutoSize = True
        Me.labPatchName.BackColor = System.Drawing.Color.Transparent
        Me.labPatchName.Location = New System.Drawing.Point(351, 46)
        Me.labPatchName.Name = "labPatchName"
        Me.labPatchName.Size = New System.Drawing.Size(82, 18)
        Me.labPatchName.TabIndex = 1
        Me.labPatchName.Text = "Patch Name"
        Me.pnlPatches.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlPatches.Controls.Add(Me.butBankAdd)
        Me.pnlPatches.Controls.Add(Me.butBankRename)
        Me.pnlPatches.Controls.Add(Me.butBankRemove)
        Me.pnlPatches.Controls.Add(Me.labPatchHeader)
        Me.pnlPatches.Controls.Add(Me.lstPatchBank)
        Me.pnlPatches.Controls.Add(Me.lstPatchNumber)
        Me.pnlPatches.Controls.Add(Me.labPatchBank)
        Me.pnlPatches.Controls.Add(Me.labPatchNumber)
        Me.pnlPatches.Location = New System.Drawing.Point(0, 0)
        Me.pnlPatches.Name = "pnlPatches"
        Me.pnlPatches.Size = New System.Drawing.Size(217, 550)
        Me.pnlPatches.TabIndex = 0
        Me.butBankAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butBankAdd.FlatAppearance.BorderSize = 0
        Me.butBankAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butBankAdd.ForeColor = System.Drawing.Color.Black
        Me.butBankAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butBankAdd.ImageIndex = 0
        Me.butBankAdd.ImageList = Me.imgMsg
        Me.butBankAdd.Location = New System.Drawing.Point(17, 433)
        Me.butBankAdd.Name = "butBankAdd"
        Me.butBankAdd.Size = New System.Drawing.Size(112, 31)
        Me.butBankAdd.TabIndex = 5
        Me.butBankAdd.Text = "Add Bank"
        Me.butBankAdd.UseVisualStyleBackColor = False
        Me.butBankRename.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butBankRename.FlatAppearance.BorderSize = 0
        Me.butBankRename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butBankRename.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBankRename.ForeColor = System.Drawing.Color.Black
        Me.butBankRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butBankRename.ImageIndex = 1
        Me.butBankRename.ImageList = Me.imgMsg
        Me.butBankRename.Location = New System.Drawing.Point(17, 463)
        Me.butBankRename.Name = "butBankRename"
        Me.butBankRename.Size = New System.Drawing.Size(112, 31)
        Me.butBankRename.TabIndex = 6
        Me.butBankRename.Text = "Rename"
        Me.ToolTip.SetToolTip(Me.butBankRename, "Rename Bank")
        Me.butBankRename.UseVisualStyleBackColor = False
        Me.butBankRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butBankRemove.FlatAppearance.BorderSize = 0
        Me.butBankRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butBankRemove.ForeColor = System.Drawing.Color.Black
        Me.butBankRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butBankRemove.ImageIndex = 2
        Me.butBankRemove.ImageList = Me.imgMsg
        Me.butBankRemove.Location = New System.Drawing.Point(17, 493)
        Me.butBankRemove.Name = "butBankRemove"
        Me.butBankRemove.Size = New System.Drawing.Size(112, 31)
        Me.butBankRemove.TabIndex = 7
        Me.butBankRemove.Text = "Remove"
        Me.ToolTip.SetToolTip(Me.butBankRemove, "Remove Bank")
        Me.butBankRemove.UseVisualStyleBackColor = False
        Me.labPatchHeader.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchHeader.Location = New System.Drawing.Point(3, 25)
        Me.labPatchHeader.Name = "labPatchHeader"
        Me.labPatchHeader.Size = New System.Drawing.Size(211, 18)
        Me.labPatchHeader.TabIndex = 0
        Me.labPatchHeader.Text = "MFC Patch"
        Me.labPatchHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lstPatchBank.AllowDrop = True
        Me.lstPatchBank.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstPatchBank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstPatchBank.ForeColor = System.Drawing.Color.Black
        Me.lstPatchBank.FormattingEnabled = True
        Me.lstPatchBank.ItemHeight = 18
        Me.lstPatchBank.Location = New System.Drawing.Point(21, 76)
        Me.lstPatchBank.Name = "lstPatchBank"
        Me.lstPatchBank.Size = New System.Drawing.Size(117, 342)
        Me.lstPatchBank.TabIndex = 3
        Me.lstPatchNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstPatchNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstPatchNumber.ForeColor = System.Drawing.Color.Black
        Me.lstPatchNumber.FormattingEnabled = True
        Me.lstPatchNumber.ItemHeight = 18
        Me.lstPatchNumber.Location = New System.Drawing.Point(155, 76)
        Me.lstPatchNumber.Name = "lstPatchNumber"
        Me.lstPatchNumber.Size = New System.Drawing.Size(28, 216)
        Me.lstPatchNumber.TabIndex = 4
        Me.labPatchBank.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchBank.Location = New System.Drawing.Point(18, 55)
        Me.labPatchBank.Name = "labPatchBank"
        Me.labPatchBank.Size = New System.Drawing.Size(120, 18)
        Me.labPatchBank.TabIndex = 1
        Me.labPatchBank.Text = "Bank"
        Me.labPatchBank.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labPatchNumber.AutoSize = True
        Me.labPatchNumber.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchNumber.Location = New System.Drawing.Point(140, 54)
        Me.labPatchNumber.Name = "labPatchNumber"
        Me.labPatchNumber.Size = New System.Drawing.Size(59, 18)
        Me.labPatchNumber.TabIndex = 2
        Me.labPatchNumber.Text = "Number"
        Me.txtPatchName.BackColor = System.Drawing.Color.White
        Me.txtPatchName.ForeColor = System.Drawing.Color.Black
        Me.txtPatchName.Location = New System.Drawing.Point(439, 43)
        Me.txtPatchName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPatchName.MaxLength = 12
        Me.txtPatchName.Name = "txtPatchName"
        Me.txtPatchName.Size = New System.Drawing.Size(132, 26)
        Me.txtPatchName.TabIndex = 2
        Me.txtPatchName.Text = "Nylon Tone"
        Me.labPatchTitle.BackColor = System.Drawing.Color.Transparent
        Me.labPatchTitle.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchTitle.Location = New System.Drawing.Point(749, 29)
        Me.labPatchTitle.Name = "labPatchTitle"
        Me.labPatchTitle.Size = New System.Drawing.Size(296, 39)
        Me.labPatchTitle.TabIndex = 13
        Me.labPatchTitle.Text = "Patch D7"
        Me.labPatchTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.butPatchMsgDown.BackColor = System.Drawing.Color.Transparent
        Me.butPatchMsgDown.Enabled = False
        Me.butPatchMsgDown.FlatAppearance.BorderSize = 0
        Me.butPatchMsgDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butPatchMsgDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butPatchMsgDown.ImageIndex = 4
        Me.butPatchMsgDown.ImageList = Me.imgMsg
        Me.butPatchMsgDown.Location = New System.Drawing.Point(655, 481)
        Me.butPatchMsgDown.Margin = New System.Windows.Forms.Padding(0)
        Me.butPatchMsgDown.Name = "butPatchMsgDown"
        Me.butPatchMsgDown.Size = New System.Drawing.Size(24, 24)
        Me.butPatchMsgDown.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.butPatchMsgDown, "Move Down")
        Me.butPatchMsgDown.UseVisualStyleBackColor = False
        Me.butPatchMsgUp.BackColor = System.Drawing.Color.Transparent
        Me.butPatchMsgUp.Enabled = False
        Me.butPatchMsgUp.FlatAppearance.BorderSize = 0
        Me.butPatchMsgUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butPatchMsgUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butPatchMsgUp.ImageIndex = 3
        Me.butPatchMsgUp.ImageList = Me.imgMsg
        Me.butPatchMsgUp.Location = New System.Drawing.Point(655, 459)
        Me.butPatchMsgUp.Margin = New System.Windows.Forms.Padding(0)
        Me.butPatchMsgUp.Name = "butPatchMsgUp"
        Me.butPatchMsgUp.Size = New System.Drawing.Size(24, 24)
        Me.butPatchMsgUp.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.butPatchMsgUp, "Move Up")
        Me.butPatchMsgUp.UseVisualStyleBackColor = False
        Me.butPatchMsgRemove.BackColor = System.Drawing.Color.Transparent
        Me.butPatchMsgRemove.Enabled = False
        Me.butPatchMsgRemove.FlatAppearance.BorderSize = 0
        Me.butPatchMsgRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butPatchMsgRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butPatchMsgRemove.ImageIndex = 2
        Me.butPatchMsgRemove.ImageList = Me.imgMsg
        Me.butPatchMsgRemove.Location = New System.Drawing.Point(655, 437)
        Me.butPatchMsgRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.butPatchMsgRemove.Name = "butPatchMsgRemove"
        Me.butPatchMsgRemove.Size = New System.Drawing.Size(24, 24)
        Me.butPatchMsgRemove.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.butPatchMsgRemove, "Remove")
        Me.butPatchMsgRemove.UseVisualStyleBackColor = False
        Me.butPatchMsgEdit.BackColor = System.Drawing.Color.Transparent
        Me.butPatchMsgEdit.Enabled = False
        Me.butPatchMsgEdit.FlatAppearance.BorderSize = 0
        Me.butPatchMsgEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butPatchMsgEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butPatchMsgEdit.ImageIndex = 1
        Me.butPatchMsgEdit.ImageList = Me.imgMsg
        Me.butPatchMsgEdit.Location = New System.Drawing.Point(655, 415)
        Me.butPatchMsgEdit.Margin = New System.Windows.Forms.Padding(0)
        Me.butPatchMsgEdit.Name = "butPatchMsgEdit"
        Me.butPatchMsgEdit.Size = New System.Drawing.Size(24, 24)
        Me.butPatchMsgEdit.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.butPatchMsgEdit, "Change")
        Me.butPatchMsgEdit.UseVisualStyleBackColor = False
        Me.butPatchMsgAdd.BackColor = System.Drawing.Color.Transparent
        Me.butPatchMsgAdd.FlatAppearance.BorderSize = 0
        Me.butPatchMsgAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.butPatchMsgAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butPatchMsgAdd.ImageIndex = 0
        Me.butPatchMsgAdd.ImageList = Me.imgMsg
        Me.butPatchMsgAdd.Location = New System.Drawing.Point(655, 393)
        Me.butPatchMsgAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.butPatchMsgAdd.Name = "butPatchMsgAdd"
        Me.butPatchMsgAdd.Size = New System.Drawing.Size(24, 24)
        Me.butPatchMsgAdd.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.butPatchMsgAdd, "Add")
        Me.butPatchMsgAdd.UseVisualStyleBackColor = False
        Me.labPatchAbout.BackColor = System.Drawing.Color.Transparent
        Me.labPatchAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPatchAbout.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPatchAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labPatchAbout.ImageIndex = 0
        Me.labPatchAbout.ImageList = Me.imgInfo
        Me.labPatchAbout.Location = New System.Drawing.Point(855, 360)
        Me.labPatchAbout.Name = "labPatchAbout"
        Me.labPatchAbout.Size = New System.Drawing.Size(150, 33)
        Me.labPatchAbout.TabIndex = 14
        Me.labPatchAbout.Text = "Patch Changes ..."
        Me.labPatchAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lstPatchMessages.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstPatchMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPatchMessages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstPatchMessages.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPatchMessages.ForeColor = System.Drawing.Color.Black
        Me.lstPatchMessages.FormattingEnabled = True
        Me.lstPatchMessages.IntegralHeight = False
        Me.lstPatchMessages.ItemHeight = 15
        Me.lstPatchMessages.Location = New System.Drawing.Point(315, 393)
        Me.lstPatchMessages.Name = "lstPatchMessages"
        Me.lstPatchMessages.Size = New System.Drawing.Size(340, 112)
        Me.lstPatchMessages.TabIndex = 6
        Me.grpMidiPc.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpMidiPc.Controls.Add(Me.labPcRange)
        Me.grpMidiPc.Controls.Add(Me.spnPatchChannel)
        Me.grpMidiPc.Controls.Add(Me.spnPatchNumber)
        Me.grpMidiPc.Controls.Add(Me.optMidiPcNone)
        Me.grpMidiPc.Controls.Add(Me.labPatchMidiNumber)
        Me.grpMidiPc.Controls.Add(Me.spnPatchLSB)
        Me.grpMidiPc.Controls.Add(Me.optMidiPcDefault)
        Me.grpMidiPc.Controls.Add(Me.chkPatchLSB)
        Me.grpMidiPc.Controls.Add(Me.optMidiPcCustom)
        Me.grpMidiPc.Controls.Add(Me.spnPatchMSB)
        Me.grpMidiPc.Controls.Add(Me.chkPatchMSB)
        Me.grpMidiPc.Controls.Add(Me.labPatchCustomChannel)
        Me.grpMidiPc.Location = New System.Drawing.Point(315, 95)
        Me.grpMidiPc.Name = "grpMidiPc"
        Me.grpMidiPc.Size = New System.Drawing.Size(340, 246)
        Me.grpMidiPc.TabIndex = 3
        Me.grpMidiPc.TabStop = False
        Me.grpMidiPc.Text = " MIDI Program Change "
        Me.labPcRange.AutoSize = True
        Me.labPcRange.BackColor = System.Drawing.Color.Transparent
        Me.labPcRange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPcRange.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPcRange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labPcRange.Location = New System.Drawing.Point(261, 43)
        Me.labPcRange.Name = "labPcRange"
        Me.labPcRange.Size = New System.Drawing.Size(52, 15)
        Me.labPcRange.TabIndex = 2
        Me.labPcRange.Text = "0 to 127"
        Me.ToolTip.SetToolTip(Me.labPcRange, "This is set on the Global Defaults tab.")
        Me.spnPatchChannel.BackColor = System.Drawing.Color.White
        Me.spnPatchChannel.Enabled = False
        Me.spnPatchChannel.ForeColor = System.Drawing.Color.Black
        Me.spnPatchChannel.Location = New System.Drawing.Point(118, 164)
        Me.spnPatchChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnPatchChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPatchChannel.Name = "spnPatchChannel"
        Me.spnPatchChannel.Size = New System.Drawing.Size(54, 26)
        Me.spnPatchChannel.TabIndex = 6
        Me.spnPatchChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPatchNumber.BackColor = System.Drawing.Color.White
        Me.spnPatchNumber.ForeColor = System.Drawing.Color.Black
        Me.spnPatchNumber.Location = New System.Drawing.Point(202, 38)
        Me.spnPatchNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPatchNumber.Name = "spnPatchNumber"
        Me.spnPatchNumber.Size = New System.Drawing.Size(54, 26)
        Me.spnPatchNumber.TabIndex = 1
        Me.optMidiPcNone.AutoSize = True
        Me.optMidiPcNone.BackColor = System.Drawing.Color.Transparent
        Me.optMidiPcNone.Location = New System.Drawing.Point(32, 196)
        Me.optMidiPcNone.Name = "optMidiPcNone"
        Me.optMidiPcNone.Size = New System.Drawing.Size(180, 22)
        Me.optMidiPcNone.TabIndex = 11
        Me.optMidiPcNone.Text = "No MIDI Program Change"
        Me.optMidiPcNone.UseVisualStyleBackColor = False
        Me.labPatchMidiNumber.AutoSize = True
        Me.labPatchMidiNumber.BackColor = System.Drawing.Color.Transparent
        Me.labPatchMidiNumber.Location = New System.Drawing.Point(29, 40)
        Me.labPatchMidiNumber.Name = "labPatchMidiNumber"
        Me.labPatchMidiNumber.Size = New System.Drawing.Size(167, 18)
        Me.labPatchMidiNumber.TabIndex = 0
        Me.labPatchMidiNumber.Text = "Program Change Number:"
        Me.spnPatchLSB.BackColor = System.Drawing.Color.White
        Me.spnPatchLSB.Enabled = False
        Me.spnPatchLSB.ForeColor = System.Drawing.Color.Black
        Me.spnPatchLSB.Location = New System.Drawing.Point(260, 164)
        Me.spnPatchLSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPatchLSB.Name = "spnPatchLSB"
        Me.spnPatchLSB.Size = New System.Drawing.Size(54, 26)
        Me.spnPatchLSB.TabIndex = 10
        Me.optMidiPcDefault.AutoSize = True
        Me.optMidiPcDefault.BackColor = System.Drawing.Color.Transparent
        Me.optMidiPcDefault.Checked = True
        Me.optMidiPcDefault.Location = New System.Drawing.Point(32, 86)
        Me.optMidiPcDefault.Name = "optMidiPcDefault"
        Me.optMidiPcDefault.Size = New System.Drawing.Size(273, 22)
        Me.optMidiPcDefault.TabIndex = 3
        Me.optMidiPcDefault.TabStop = True
        Me.optMidiPcDefault.Text = "Use Defaults (Channel 1, MSB=3, no LSB)"
        Me.optMidiPcDefault.UseVisualStyleBackColor = False
        Me.chkPatchLSB.AutoSize = True
        Me.chkPatchLSB.BackColor = System.Drawing.Color.Transparent
        Me.chkPatchLSB.Enabled = False
        Me.chkPatchLSB.Location = New System.Drawing.Point(260, 139)
        Me.chkPatchLSB.Name = "chkPatchLSB"
        Me.chkPatchLSB.Size = New System.Drawing.Size(48, 22)
        Me.chkPatchLSB.TabIndex = 9
        Me.chkPatchLSB.Text = "LSB"
        Me.chkPatchLSB.UseVisualStyleBackColor = False
        Me.optMidiPcCustom.AutoSize = True
        Me.optMidiPcCustom.BackColor = System.Drawing.Color.Transparent
        Me.optMidiPcCustom.Location = New System.Drawing.Point(32, 139)
        Me.optMidiPcCustom.Name = "optMidiPcCustom"
        Me.optMidiPcCustom.Size = New System.Drawing.Size(77, 22)
        Me.optMidiPcCustom.TabIndex = 4
        Me.optMidiPcCustom.Text = "Custom:"
        Me.optMidiPcCustom.UseVisualStyleBackColor = False
        Me.spnPatchMSB.BackColor = System.Drawing.Color.White
        Me.spnPatchMSB.Enabled = False
        Me.spnPatchMSB.ForeColor = System.Drawing.Color.Black
        Me.spnPatchMSB.Location = New System.Drawing.Point(189, 164)
        Me.spnPatchMSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPatchMSB.Name = "spnPatchMSB"
        Me.spnPatchMSB.Size = New System.Drawing.Size(54, 26)
        Me.spnPatchMSB.TabIndex = 8
        Me.chkPatchMSB.AutoSize = True
        Me.chkPatchMSB.BackColor = System.Drawing.Color.Transparent
        Me.chkPatchMSB.Enabled = False
        Me.chkPatchMSB.Location = New System.Drawing.Point(189, 140)
        Me.chkPatchMSB.Name = "chkPatchMSB"
        Me.chkPatchMSB.Size = New System.Drawing.Size(54, 22)
        Me.chkPatchMSB.TabIndex = 7
        Me.chkPatchMSB.Text = "MSB"
        Me.chkPatchMSB.UseVisualStyleBackColor = False
        Me.labPatchCustomChannel.AutoSize = True
        Me.labPatchCustomChannel.BackColor = System.Drawing.Color.Transparent
        Me.labPatchCustomChannel.Location = New System.Drawing.Point(115, 141)
        Me.labPatchCustomChannel.Name = "labPatchCustomChannel"
        Me.labPatchCustomChannel.Size = New System.Drawing.Size(59, 18)
        Me.labPatchCustomChannel.TabIndex = 5
        Me.labPatchCustomChannel.Text = "Channel"
        Me.tabEffects.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabEffects.Controls.Add(Me.labUnusedEffect)
        Me.tabEffects.Controls.Add(Me.labNoCcForOnMsg)
        Me.tabEffects.Controls.Add(Me.butAbbrevFx)
        Me.tabEffects.Controls.Add(Me.chkEffectOffIsOn)
        Me.tabEffects.Controls.Add(Me.labFswMainOnly)
        Me.tabEffects.Controls.Add(Me.labEffectMsgOn)
        Me.tabEffects.Controls.Add(Me.labOffMessage)
        Me.tabEffects.Controls.Add(Me.grpEffectOther)
        Me.tabEffects.Controls.Add(Me.grpEffectType)
        Me.tabEffects.Controls.Add(Me.labWarrNoFxMsg)
        Me.tabEffects.Controls.Add(Me.grpEffectPatch)
        Me.tabEffects.Controls.Add(Me.labEffectAbbrev)
        Me.tabEffects.Controls.Add(Me.pnlEffects)
        Me.tabEffects.Controls.Add(Me.labEffectTitle)
        Me.tabEffects.Controls.Add(Me.butFxMsgOnDown)
        Me.tabEffects.Controls.Add(Me.butFxMsgOnUp)
        Me.tabEffects.Controls.Add(Me.butFxMsgOnRemove)
        Me.tabEffects.Controls.Add(Me.butFxMsgOnEdit)
        Me.tabEffects.Controls.Add(Me.butFxMsgOnAdd)
        Me.tabEffects.Controls.Add(Me.lstEffectOn)
        Me.tabEffects.Controls.Add(Me.pnlOffMessages)
        Me.tabEffects.Location = New System.Drawing.Point(4, 27)
        Me.tabEffects.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabEffects.Name = "tabEffects"
        Me.tabEffects.Size = New System.Drawing.Size(1075, 546)
        Me.tabEffects.TabIndex = 2
        Me.tabEffects.Text = "  Effects  "
        Me.labUnusedEffect.AutoSize = True
        Me.labUnusedEffect.BackColor = System.Drawing.Color.Transparent
        Me.labUnusedEffect.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUnusedEffect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labUnusedEffect.Location = New System.Drawing.Point(806, 14)
        Me.labUnusedEffect.Name = "labUnusedEffect"
        Me.labUnusedEffect.Size = New System.Drawing.Size(239, 15)
        Me.labUnusedEffect.TabIndex = 95
        Me.labUnusedEffect.Text = "This effect is not assigned on the Layout tab"
        Me.labUnusedEffect.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.labUnusedEffect, "... but it could still be used as a 2nd effect or an auto effect")
        Me.labUnusedEffect.Visible = False
        Me.labNoCcForOnMsg.BackColor = System.Drawing.Color.Transparent
        Me.labNoCcForOnMsg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNoCcForOnMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labNoCcForOnMsg.Location = New System.Drawing.Point(697, 155)
        Me.labNoCcForOnMsg.Name = "labNoCcForOnMsg"
        Me.labNoCcForOnMsg.Size = New System.Drawing.Size(267, 38)
        Me.labNoCcForOnMsg.TabIndex = 10
        Me.labNoCcForOnMsg.Text = "When setting effect states from an Axe-FX," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the first ON message must be a CC mes" &
    "sage."
        Me.labNoCcForOnMsg.Visible = False
        Me.butAbbrevFx.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butAbbrevFx.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butAbbrevFx.FlatAppearance.BorderSize = 0
        Me.butAbbrevFx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAbbrevFx.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAbbrevFx.ForeColor = System.Drawing.Color.Black
        Me.butAbbrevFx.Location = New System.Drawing.Point(771, 84)
        Me.butAbbrevFx.Name = "butAbbrevFx"
        Me.butAbbrevFx.Size = New System.Drawing.Size(30, 31)
        Me.butAbbrevFx.TabIndex = 8
        Me.butAbbrevFx.Text = "X"
        Me.butAbbrevFx.UseMnemonic = False
        Me.butAbbrevFx.UseVisualStyleBackColor = False
        Me.chkEffectOffIsOn.AutoSize = True
        Me.chkEffectOffIsOn.BackColor = System.Drawing.Color.Transparent
        Me.chkEffectOffIsOn.Location = New System.Drawing.Point(826, 91)
        Me.chkEffectOffIsOn.Name = "chkEffectOffIsOn"
        Me.chkEffectOffIsOn.Size = New System.Drawing.Size(138, 22)
        Me.chkEffectOffIsOn.TabIndex = 9
        Me.chkEffectOffIsOn.Text = "Display OFF as ON"
        Me.ToolTip.SetToolTip(Me.chkEffectOffIsOn, "Reverse off/on display of footswitch LED and LCD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "abbreviati" &
    "on for toggle effects NOT in a group.")
        Me.chkEffectOffIsOn.UseVisualStyleBackColor = False
        Me.labFswMainOnly.AutoSize = True
        Me.labFswMainOnly.BackColor = System.Drawing.Color.Transparent
        Me.labFswMainOnly.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFswMainOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labFswMainOnly.Location = New System.Drawing.Point(199, 526)
        Me.labFswMainOnly.Name = "labFswMainOnly"
        Me.labFswMainOnly.Size = New System.Drawing.Size(439, 15)
        Me.labFswMainOnly.TabIndex = 4
        Me.labFswMainOnly.Text = "* Applies when this effect is assigned as a main footswitch (not a hold footswitch" &
    ")"
        Me.labFswMainOnly.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labFswMainOnly.Visible = False
        Me.labEffectMsgOn.AutoSize = True
        Me.labEffectMsgOn.BackColor = System.Drawing.Color.Transparent
        Me.labEffectMsgOn.Location = New System.Drawing.Point(642, 193)
        Me.labEffectMsgOn.Name = "labEffectMsgOn"
        Me.labEffectMsgOn.Size = New System.Drawing.Size(91, 18)
        Me.labEffectMsgOn.TabIndex = 11
        Me.labEffectMsgOn.Text = "ON Messages"
        Me.labOffMessage.BackColor = System.Drawing.Color.Transparent
        Me.labOffMessage.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labOffMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labOffMessage.Location = New System.Drawing.Point(599, 29)
        Me.labOffMessage.Name = "labOffMessage"
        Me.labOffMessage.Size = New System.Drawing.Size(338, 48)
        Me.labOffMessage.TabIndex = 5
        Me.labOffMessage.Text = "Off messages are sent for Select effects that are in a group when a DIFFERENT effe" &
    "ct in the SAME group is turned on."
        Me.labOffMessage.Visible = False
        Me.grpEffectOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpEffectOther.Controls.Add(Me.lab2ndEffectInfo)
        Me.grpEffectOther.Controls.Add(Me.labFxEffect2nd)
        Me.grpEffectOther.Controls.Add(Me.labEffectPedalXYa)
        Me.grpEffectOther.Controls.Add(Me.labEffectPressCount)
        Me.grpEffectOther.Controls.Add(Me.spnEffectPressCount)
        Me.grpEffectOther.Controls.Add(Me.cmbEffectPedalAB)
        Me.grpEffectOther.Controls.Add(Me.labEffectPedalXYb)
        Me.grpEffectOther.Controls.Add(Me.chkEffectPressCount)
        Me.grpEffectOther.Location = New System.Drawing.Point(202, 369)
        Me.grpEffectOther.Name = "grpEffectOther"
        Me.grpEffectOther.Size = New System.Drawing.Size(384, 147)
        Me.grpEffectOther.TabIndex = 3
        Me.grpEffectOther.TabStop = False
        Me.grpEffectOther.Text = " Other Effects "
        Me.lab2ndEffectInfo.BackColor = System.Drawing.Color.Transparent
        Me.lab2ndEffectInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lab2ndEffectInfo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2ndEffectInfo.Image = CType(resources.GetObject("lab2ndEffectInfo.Image"), System.Drawing.Image)
        Me.lab2ndEffectInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lab2ndEffectInfo.Location = New System.Drawing.Point(298, 57)
        Me.lab2ndEffectInfo.Name = "lab2ndEffectInfo"
        Me.lab2ndEffectInfo.Size = New System.Drawing.Size(31, 33)
        Me.lab2ndEffectInfo.TabIndex = 9
        Me.lab2ndEffectInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.lab2ndEffectInfo, "About 2nd effects")
        Me.lab2ndEffectInfo.Visible = False
        Me.labFxEffect2nd.AutoEllipsis = True
        Me.labFxEffect2nd.BackColor = System.Drawing.Color.Transparent
        Me.labFxEffect2nd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFxEffect2nd.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFxEffect2nd.ForeColor = System.Drawing.Color.White
        Me.labFxEffect2nd.Location = New System.Drawing.Point(81, 57)
        Me.labFxEffect2nd.Name = "labFxEffect2nd"
        Me.labFxEffect2nd.RoundedBackColor = System.Drawing.Color.Green
        Me.labFxEffect2nd.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFxEffect2nd.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labFxEffect2nd.RoundedOpacity = CType(255, Byte)
        Me.labFxEffect2nd.RoundedRadius = 6
        Me.labFxEffect2nd.Size = New System.Drawing.Size(110, 32)
        Me.labFxEffect2nd.TabIndex = 4
        Me.labFxEffect2nd.Tag = "3"
        Me.labFxEffect2nd.Text = "Chorus"
        Me.labFxEffect2nd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labEffectPedalXYa.AutoSize = True
        Me.labEffectPedalXYa.BackColor = System.Drawing.Color.Transparent
        Me.labEffectPedalXYa.Location = New System.Drawing.Point(20, 104)
        Me.labEffectPedalXYa.Name = "labEffectPedalXYa"
        Me.labEffectPedalXYa.Size = New System.Drawing.Size(123, 18)
        Me.labEffectPedalXYa.TabIndex = 5
        Me.labEffectPedalXYa.Text = "Effect ON switches"
        Me.labEffectPressCount.AutoSize = True
        Me.labEffectPressCount.BackColor = System.Drawing.Color.Transparent
        Me.labEffectPressCount.Location = New System.Drawing.Point(264, 33)
        Me.labEffectPressCount.Name = "labEffectPressCount"
        Me.labEffectPressCount.Size = New System.Drawing.Size(97, 18)
        Me.labEffectPressCount.TabIndex = 2
        Me.labEffectPressCount.Text = "short presses*"
        Me.ToolTip.SetToolTip(Me.labEffectPressCount, "A short press is when the footswitch is released before your hold time")
        Me.spnEffectPressCount.BackColor = System.Drawing.Color.White
        Me.spnEffectPressCount.Enabled = False
        Me.spnEffectPressCount.ForeColor = System.Drawing.Color.Black
        Me.spnEffectPressCount.Location = New System.Drawing.Point(225, 31)
        Me.spnEffectPressCount.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    End Sub

End Class
