Imports System.ComponentModel
Imports System.IO.Ports
Imports VB = Microsoft.VisualBasic
Imports MGT = MFC_Edit.modGeneralTools
Imports MFT = MFC_Edit.modSystemIO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Form Designer items "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lstStartupMessages.FormattingEnabled = True
        Me.lstStartupMessages.IntegralHeight = False
        Me.lstStartupMessages.ItemHeight = 15
        Me.lstStartupMessages.Location = New System.Drawing.Point(409, 333)
        Me.lstStartupMessages.Name = "lstStartupMessages"
        Me.lstStartupMessages.Size = New System.Drawing.Size(340, 112)
        Me.lstStartupMessages.TabIndex = 3
        Me.tabPedalOptions.BackColor = System.Drawing.Color.FromArgb(255, 254, 252)
        Me.tabPedalOptions.Controls.Add(Me.labTbModelCopy)
        Me.tabPedalOptions.Controls.Add(Me.grpGlobalPages)
        Me.tabPedalOptions.Controls.Add(Me.grpPedalOnboardGlobal)
        Me.tabPedalOptions.Controls.Add(Me.grpPedal2Global)
        Me.tabPedalOptions.Controls.Add(Me.grpPedal1Global)
        Me.tabPedalOptions.Controls.Add(Me.labFswModelImageCopy)
        Me.tabPedalOptions.Controls.Add(Me.labHelpPedalGlobal)
        Me.tabPedalOptions.Location = New System.Drawing.Point(4, 27)
        Me.tabPedalOptions.Name = "tabPedalOptions"
        Me.tabPedalOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPedalOptions.Size = New System.Drawing.Size(1019, 471)
        Me.tabPedalOptions.TabIndex = 0
        Me.tabPedalOptions.Text = " Pedals && Pages  "
        Me.labTbModelCopy.AutoSize = True
        Me.labTbModelCopy.BackColor = System.Drawing.Color.Transparent
        Me.labTbModelCopy.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTbModelCopy.Location = New System.Drawing.Point(490, 34)
        Me.labTbModelCopy.Name = "labTbModelCopy"
        Me.labTbModelCopy.Size = New System.Drawing.Size(93, 39)
        Me.labTbModelCopy.TabIndex = 1
        Me.labTbModelCopy.Text = "TB-12"
        Me.ToolTip.SetToolTip(Me.labTbModelCopy, "Select your TB model on the toolbar above.")
        Me.grpGlobalPages.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpGlobalPages.Controls.Add(Me.labPageName8)
        Me.grpGlobalPages.Controls.Add(Me.labPageName7)
        Me.grpGlobalPages.Controls.Add(Me.labPageName6)
        Me.grpGlobalPages.Controls.Add(Me.labPageName5)
        Me.grpGlobalPages.Controls.Add(Me.labPageName4)
        Me.grpGlobalPages.Controls.Add(Me.labPageName3)
        Me.grpGlobalPages.Controls.Add(Me.labPageName2)
        Me.grpGlobalPages.Controls.Add(Me.labPageName1)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown8)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown7)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown6)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown5)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown4)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown3)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown2)
        Me.grpGlobalPages.Controls.Add(Me.chkPageUpDown1)
        Me.grpGlobalPages.Location = New System.Drawing.Point(50, 372)
        Me.grpGlobalPages.Name = "grpGlobalPages"
        Me.grpGlobalPages.Size = New System.Drawing.Size(823, 83)
        Me.grpGlobalPages.TabIndex = 6
        Me.grpGlobalPages.TabStop = False
        Me.grpGlobalPages.Text = " Page Up and Page Down footswitches use these pages  "
        Me.ToolTip.SetToolTip(Me.grpGlobalPages, "This applies to Page Up and Page Down footswitches only." & vbCrLf & "The [<] and [>] buttons on your MFC go to all pages with footswitches assigned.")
        Me.labPageName8.AutoSize = True
        Me.labPageName8.BackColor = System.Drawing.Color.Transparent
        Me.labPageName8.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName8.Location = New System.Drawing.Point(712, 54)
        Me.labPageName8.Name = "labPageName8"
        Me.labPageName8.Size = New System.Drawing.Size(53, 18)
        Me.labPageName8.TabIndex = 22
        Me.labPageName8.Text = "(name)"
        Me.labPageName8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName7.AutoSize = True
        Me.labPageName7.BackColor = System.Drawing.Color.Transparent
        Me.labPageName7.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName7.Location = New System.Drawing.Point(614, 54)
        Me.labPageName7.Name = "labPageName7"
        Me.labPageName7.Size = New System.Drawing.Size(53, 18)
        Me.labPageName7.TabIndex = 21
        Me.labPageName7.Text = "(name)"
        Me.labPageName7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName6.AutoSize = True
        Me.labPageName6.BackColor = System.Drawing.Color.Transparent
        Me.labPageName6.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName6.Location = New System.Drawing.Point(516, 54)
        Me.labPageName6.Name = "labPageName6"
        Me.labPageName6.Size = New System.Drawing.Size(53, 18)
        Me.labPageName6.TabIndex = 19
        Me.labPageName6.Text = "(name)"
        Me.labPageName6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName5.AutoSize = True
        Me.labPageName5.BackColor = System.Drawing.Color.Transparent
        Me.labPageName5.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName5.Location = New System.Drawing.Point(418, 54)
        Me.labPageName5.Name = "labPageName5"
        Me.labPageName5.Size = New System.Drawing.Size(53, 18)
        Me.labPageName5.TabIndex = 18
        Me.labPageName5.Text = "(name)"
        Me.labPageName5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName4.AutoSize = True
        Me.labPageName4.BackColor = System.Drawing.Color.Transparent
        Me.labPageName4.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName4.Location = New System.Drawing.Point(320, 54)
        Me.labPageName4.Name = "labPageName4"
        Me.labPageName4.Size = New System.Drawing.Size(53, 18)
        Me.labPageName4.TabIndex = 17
        Me.labPageName4.Text = "(name)"
        Me.labPageName4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName3.AutoSize = True
        Me.labPageName3.BackColor = System.Drawing.Color.Transparent
        Me.labPageName3.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName3.Location = New System.Drawing.Point(222, 54)
        Me.labPageName3.Name = "labPageName3"
        Me.labPageName3.Size = New System.Drawing.Size(53, 18)
        Me.labPageName3.TabIndex = 16
        Me.labPageName3.Text = "(name)"
        Me.labPageName3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName2.AutoSize = True
        Me.labPageName2.BackColor = System.Drawing.Color.Transparent
        Me.labPageName2.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName2.Location = New System.Drawing.Point(124, 54)
        Me.labPageName2.Name = "labPageName2"
        Me.labPageName2.Size = New System.Drawing.Size(53, 18)
        Me.labPageName2.TabIndex = 15
        Me.labPageName2.Text = "(name)"
        Me.labPageName2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageName1.AutoSize = True
        Me.labPageName1.BackColor = System.Drawing.Color.Transparent
        Me.labPageName1.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labPageName1.Location = New System.Drawing.Point(26, 54)
        Me.labPageName1.Name = "labPageName1"
        Me.labPageName1.Size = New System.Drawing.Size(53, 18)
        Me.labPageName1.TabIndex = 14
        Me.labPageName1.Text = "(name)"
        Me.labPageName1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkPageUpDown8.AutoSize = True
        Me.chkPageUpDown8.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown8.Location = New System.Drawing.Point(715, 34)
        Me.chkPageUpDown8.Name = "chkPageUpDown8"
        Me.chkPageUpDown8.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown8.TabIndex = 7
        Me.chkPageUpDown8.Tag = "7"
        Me.chkPageUpDown8.Text = "Page 8"
        Me.chkPageUpDown8.UseVisualStyleBackColor = False
        Me.chkPageUpDown7.AutoSize = True
        Me.chkPageUpDown7.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown7.Location = New System.Drawing.Point(617, 34)
        Me.chkPageUpDown7.Name = "chkPageUpDown7"
        Me.chkPageUpDown7.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown7.TabIndex = 6
        Me.chkPageUpDown7.Tag = "6"
        Me.chkPageUpDown7.Text = "Page 7"
        Me.chkPageUpDown7.UseVisualStyleBackColor = False
        Me.chkPageUpDown6.AutoSize = True
        Me.chkPageUpDown6.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown6.Location = New System.Drawing.Point(519, 34)
        Me.chkPageUpDown6.Name = "chkPageUpDown6"
        Me.chkPageUpDown6.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown6.TabIndex = 5
        Me.chkPageUpDown6.Tag = "5"
        Me.chkPageUpDown6.Text = "Page 6"
        Me.chkPageUpDown6.UseVisualStyleBackColor = False
        Me.chkPageUpDown5.AutoSize = True
        Me.chkPageUpDown5.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown5.Location = New System.Drawing.Point(421, 34)
        Me.chkPageUpDown5.Name = "chkPageUpDown5"
        Me.chkPageUpDown5.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown5.TabIndex = 4
        Me.chkPageUpDown5.Tag = "4"
        Me.chkPageUpDown5.Text = "Page 5"
        Me.chkPageUpDown5.UseVisualStyleBackColor = False
        Me.chkPageUpDown4.AutoSize = True
        Me.chkPageUpDown4.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown4.Location = New System.Drawing.Point(323, 34)
        Me.chkPageUpDown4.Name = "chkPageUpDown4"
        Me.chkPageUpDown4.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown4.TabIndex = 3
        Me.chkPageUpDown4.Tag = "3"
        Me.chkPageUpDown4.Text = "Page 4"
        Me.chkPageUpDown4.UseVisualStyleBackColor = False
        Me.chkPageUpDown3.AutoSize = True
        Me.chkPageUpDown3.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown3.Location = New System.Drawing.Point(225, 34)
        Me.chkPageUpDown3.Name = "chkPageUpDown3"
        Me.chkPageUpDown3.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown3.TabIndex = 2
        Me.chkPageUpDown3.Tag = "2"
        Me.chkPageUpDown3.Text = "Page 3"
        Me.chkPageUpDown3.UseVisualStyleBackColor = False
        Me.chkPageUpDown2.AutoSize = True
        Me.chkPageUpDown2.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown2.Location = New System.Drawing.Point(127, 34)
        Me.chkPageUpDown2.Name = "chkPageUpDown2"
        Me.chkPageUpDown2.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown2.TabIndex = 1
        Me.chkPageUpDown2.Tag = "1"
        Me.chkPageUpDown2.Text = "Page 2"
        Me.chkPageUpDown2.UseVisualStyleBackColor = False
        Me.chkPageUpDown1.AutoSize = True
        Me.chkPageUpDown1.BackColor = System.Drawing.Color.Transparent
        Me.chkPageUpDown1.Location = New System.Drawing.Point(29, 34)
        Me.chkPageUpDown1.Name = "chkPageUpDown1"
        Me.chkPageUpDown1.Size = New System.Drawing.Size(67, 22)
        Me.chkPageUpDown1.TabIndex = 0
        Me.chkPageUpDown1.Tag = "0"
        Me.chkPageUpDown1.Text = "Page 1"
        Me.chkPageUpDown1.UseVisualStyleBackColor = False
        Me.grpPedalOnboardGlobal.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.labImageOnboardPedal)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.spnPedal0ToePad)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.labPedalTB6PaddingHeel)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.labPedalTB6Padding)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.labPedalTB6PaddingToe)
        Me.grpPedalOnboardGlobal.Controls.Add(Me.spnPedal0HeelPad)
        Me.grpPedalOnboardGlobal.Location = New System.Drawing.Point(632, 109)
        Me.grpPedalOnboardGlobal.Name = "grpPedalOnboardGlobal"
        Me.grpPedalOnboardGlobal.Size = New System.Drawing.Size(242, 242)
        Me.grpPedalOnboardGlobal.TabIndex = 5
        Me.grpPedalOnboardGlobal.TabStop = False
        Me.grpPedalOnboardGlobal.Text = " Onboard Pedal"
        Me.grpPedalOnboardGlobal.Visible = False
        Me.labImageOnboardPedal.Image = My.Resources.ob_pedal
        Me.labImageOnboardPedal.Location = New System.Drawing.Point(40, 32)
        Me.labImageOnboardPedal.Name = "labImageOnboardPedal"
        Me.labImageOnboardPedal.Size = New System.Drawing.Size(161, 76)
        Me.labImageOnboardPedal.TabIndex = 0
        Me.spnPedal0ToePad.BackColor = System.Drawing.Color.White
        Me.spnPedal0ToePad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal0ToePad.Location = New System.Drawing.Point(153, 154)
        Me.spnPedal0ToePad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal0ToePad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal0ToePad.Name = "spnPedal0ToePad"
        Me.spnPedal0ToePad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal0ToePad.TabIndex = 3
        Me.spnPedal0ToePad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.labPedalTB6PaddingHeel.AutoSize = True
        Me.labPedalTB6PaddingHeel.BackColor = System.Drawing.Color.Transparent
        Me.labPedalTB6PaddingHeel.Location = New System.Drawing.Point(107, 188)
        Me.labPedalTB6PaddingHeel.Name = "labPedalTB6PaddingHeel"
        Me.labPedalTB6PaddingHeel.Size = New System.Drawing.Size(41, 18)
        Me.labPedalTB6PaddingHeel.TabIndex = 4
        Me.labPedalTB6PaddingHeel.Text = "Heel:"
        Me.labPedalTB6PaddingHeel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPedalTB6Padding.AutoSize = True
        Me.labPedalTB6Padding.BackColor = System.Drawing.Color.Transparent
        Me.labPedalTB6Padding.Location = New System.Drawing.Point(26, 156)
        Me.labPedalTB6Padding.Name = "labPedalTB6Padding"
        Me.labPedalTB6Padding.Size = New System.Drawing.Size(72, 18)
        Me.labPedalTB6Padding.TabIndex = 1
        Me.labPedalTB6Padding.Text = "Padding %"
        Me.labPedalTB6PaddingToe.AutoSize = True
        Me.labPedalTB6PaddingToe.BackColor = System.Drawing.Color.Transparent
        Me.labPedalTB6PaddingToe.Location = New System.Drawing.Point(113, 156)
        Me.labPedalTB6PaddingToe.Name = "labPedalTB6PaddingToe"
        Me.labPedalTB6PaddingToe.Size = New System.Drawing.Size(34, 18)
        Me.labPedalTB6PaddingToe.TabIndex = 2
        Me.labPedalTB6PaddingToe.Text = "Toe:"
        Me.labPedalTB6PaddingToe.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.spnPedal0HeelPad.BackColor = System.Drawing.Color.White
        Me.spnPedal0HeelPad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal0HeelPad.Location = New System.Drawing.Point(153, 186)
        Me.spnPedal0HeelPad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal0HeelPad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal0HeelPad.Name = "spnPedal0HeelPad"
        Me.spnPedal0HeelPad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal0HeelPad.TabIndex = 5
        Me.spnPedal0HeelPad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.grpPedal2Global.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpPedal2Global.Controls.Add(Me.pnlPedal2)
        Me.grpPedal2Global.Controls.Add(Me.labPedal2BS2)
        Me.grpPedal2Global.Controls.Add(Me.optPedal2BS2)
        Me.grpPedal2Global.Controls.Add(Me.optPedal2Control)
        Me.grpPedal2Global.Controls.Add(Me.optPedal2None)
        Me.grpPedal2Global.Location = New System.Drawing.Point(341, 109)
        Me.grpPedal2Global.Name = "grpPedal2Global"
        Me.grpPedal2Global.Size = New System.Drawing.Size(242, 242)
        Me.grpPedal2Global.TabIndex = 4
        Me.grpPedal2Global.TabStop = False
        Me.grpPedal2Global.Text = " Pedal #2 "
        Me.pnlPedal2.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.pnlPedal2.Controls.Add(Me.labPedal2Padding)
        Me.pnlPedal2.Controls.Add(Me.spnPedal2ToePad)
        Me.pnlPedal2.Controls.Add(Me.labPedal2PaddingHeel)
        Me.pnlPedal2.Controls.Add(Me.labPedal2PaddingToe)
        Me.pnlPedal2.Controls.Add(Me.spnPedal2HeelPad)
        Me.pnlPedal2.Location = New System.Drawing.Point(5, 123)
        Me.pnlPedal2.Name = "pnlPedal2"
        Me.pnlPedal2.Size = New System.Drawing.Size(219, 112)
        Me.pnlPedal2.TabIndex = 4
        Me.pnlPedal2.Visible = False
        Me.labPedal2Padding.AutoSize = True
        Me.labPedal2Padding.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2Padding.Location = New System.Drawing.Point(35, 33)
        Me.labPedal2Padding.Name = "labPedal2Padding"
        Me.labPedal2Padding.Size = New System.Drawing.Size(72, 18)
        Me.labPedal2Padding.TabIndex = 0
        Me.labPedal2Padding.Text = "Padding %"
        Me.spnPedal2ToePad.BackColor = System.Drawing.Color.White
        Me.spnPedal2ToePad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal2ToePad.Location = New System.Drawing.Point(151, 31)
        Me.spnPedal2ToePad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal2ToePad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal2ToePad.Name = "spnPedal2ToePad"
        Me.spnPedal2ToePad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal2ToePad.TabIndex = 2
        Me.spnPedal2ToePad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.labPedal2PaddingHeel.AutoSize = True
        Me.labPedal2PaddingHeel.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2PaddingHeel.Location = New System.Drawing.Point(105, 65)
        Me.labPedal2PaddingHeel.Name = "labPedal2PaddingHeel"
        Me.labPedal2PaddingHeel.Size = New System.Drawing.Size(41, 18)
        Me.labPedal2PaddingHeel.TabIndex = 3
        Me.labPedal2PaddingHeel.Text = "Heel:"
        Me.labPedal2PaddingHeel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPedal2PaddingToe.AutoSize = True
        Me.labPedal2PaddingToe.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2PaddingToe.Location = New System.Drawing.Point(111, 33)
        Me.labPedal2PaddingToe.Name = "labPedal2PaddingToe"
        Me.labPedal2PaddingToe.Size = New System.Drawing.Size(34, 18)
        Me.labPedal2PaddingToe.TabIndex = 1
        Me.labPedal2PaddingToe.Text = "Toe:"
        Me.labPedal2PaddingToe.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.spnPedal2HeelPad.BackColor = System.Drawing.Color.White
        Me.spnPedal2HeelPad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal2HeelPad.Location = New System.Drawing.Point(151, 63)
        Me.spnPedal2HeelPad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal2HeelPad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal2HeelPad.Name = "spnPedal2HeelPad"
        Me.spnPedal2HeelPad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal2HeelPad.TabIndex = 4
        Me.spnPedal2HeelPad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.labPedal2BS2.Image = My.Resources.bs2_small1
        Me.labPedal2BS2.Location = New System.Drawing.Point(112, 13)
        Me.labPedal2BS2.Name = "labPedal2BS2"
        Me.labPedal2BS2.Size = New System.Drawing.Size(114, 114)
        Me.labPedal2BS2.TabIndex = 3
        Me.labPedal2BS2.Visible = False
        Me.optPedal2BS2.AutoSize = True
        Me.optPedal2BS2.BackColor = System.Drawing.Color.Transparent
        Me.optPedal2BS2.Location = New System.Drawing.Point(24, 58)
        Me.optPedal2BS2.Name = "optPedal2BS2"
        Me.optPedal2BS2.Size = New System.Drawing.Size(200, 22)
        Me.optPedal2BS2.TabIndex = 1
        Me.optPedal2BS2.Tag = "1"
        Me.optPedal2BS2.Text = "BS-2 Up/Down Footswitches"
        Me.optPedal2BS2.UseVisualStyleBackColor = False
        Me.optPedal2Control.AutoSize = True
        Me.optPedal2Control.BackColor = System.Drawing.Color.Transparent
        Me.optPedal2Control.Location = New System.Drawing.Point(24, 86)
        Me.optPedal2Control.Name = "optPedal2Control"
        Me.optPedal2Control.Size = New System.Drawing.Size(127, 22)
        Me.optPedal2Control.TabIndex = 2
        Me.optPedal2Control.Tag = "2"
        Me.optPedal2Control.Text = "Controller Pedal"
        Me.optPedal2Control.UseVisualStyleBackColor = False
        Me.optPedal2None.AutoSize = True
        Me.optPedal2None.BackColor = System.Drawing.Color.Transparent
        Me.optPedal2None.Checked = True
        Me.optPedal2None.Location = New System.Drawing.Point(24, 30)
        Me.optPedal2None.Name = "optPedal2None"
        Me.optPedal2None.Size = New System.Drawing.Size(60, 22)
        Me.optPedal2None.TabIndex = 0
        Me.optPedal2None.TabStop = True
        Me.optPedal2None.Tag = "0"
        Me.optPedal2None.Text = "None"
        Me.optPedal2None.UseVisualStyleBackColor = False
        Me.grpPedal1Global.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpPedal1Global.Controls.Add(Me.pnlPedal1)
        Me.grpPedal1Global.Controls.Add(Me.labPedal1BS2)
        Me.grpPedal1Global.Controls.Add(Me.optPedal1Control)
        Me.grpPedal1Global.Controls.Add(Me.optPedal1BS2)
        Me.grpPedal1Global.Controls.Add(Me.optPedal1None)
        Me.grpPedal1Global.Location = New System.Drawing.Point(50, 109)
        Me.grpPedal1Global.Name = "grpPedal1Global"
        Me.grpPedal1Global.Size = New System.Drawing.Size(242, 242)
        Me.grpPedal1Global.TabIndex = 3
        Me.grpPedal1Global.TabStop = False
        Me.grpPedal1Global.Text = " Pedal #1 "
        Me.pnlPedal1.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.pnlPedal1.Controls.Add(Me.labPedal1Padding)
        Me.pnlPedal1.Controls.Add(Me.labPedal1PaddingHeel)
        Me.pnlPedal1.Controls.Add(Me.spnPedal1ToePad)
        Me.pnlPedal1.Controls.Add(Me.spnPedal1HeelPad)
        Me.pnlPedal1.Controls.Add(Me.labPedal1PaddingToe)
        Me.pnlPedal1.Location = New System.Drawing.Point(6, 123)
        Me.pnlPedal1.Name = "pnlPedal1"
        Me.pnlPedal1.Size = New System.Drawing.Size(219, 112)
        Me.pnlPedal1.TabIndex = 4
        Me.pnlPedal1.Visible = False
        Me.labPedal1Padding.AutoSize = True
        Me.labPedal1Padding.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1Padding.Location = New System.Drawing.Point(36, 33)
        Me.labPedal1Padding.Name = "labPedal1Padding"
        Me.labPedal1Padding.Size = New System.Drawing.Size(72, 18)
        Me.labPedal1Padding.TabIndex = 0
        Me.labPedal1Padding.Text = "Padding %"
        Me.labPedal1PaddingHeel.AutoSize = True
        Me.labPedal1PaddingHeel.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1PaddingHeel.Location = New System.Drawing.Point(106, 65)
        Me.labPedal1PaddingHeel.Name = "labPedal1PaddingHeel"
        Me.labPedal1PaddingHeel.Size = New System.Drawing.Size(41, 18)
        Me.labPedal1PaddingHeel.TabIndex = 3
        Me.labPedal1PaddingHeel.Text = "Heel:"
        Me.labPedal1PaddingHeel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.spnPedal1ToePad.BackColor = System.Drawing.Color.White
        Me.spnPedal1ToePad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal1ToePad.Location = New System.Drawing.Point(152, 31)
        Me.spnPedal1ToePad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal1ToePad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal1ToePad.Name = "spnPedal1ToePad"
        Me.spnPedal1ToePad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal1ToePad.TabIndex = 2
        Me.spnPedal1ToePad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.spnPedal1HeelPad.BackColor = System.Drawing.Color.White
        Me.spnPedal1HeelPad.ForeColor = System.Drawing.Color.Black
        Me.spnPedal1HeelPad.Location = New System.Drawing.Point(152, 63)
        Me.spnPedal1HeelPad.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.spnPedal1HeelPad.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPedal1HeelPad.Name = "spnPedal1HeelPad"
        Me.spnPedal1HeelPad.Size = New System.Drawing.Size(54, 26)
        Me.spnPedal1HeelPad.TabIndex = 4
        Me.spnPedal1HeelPad.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.labPedal1PaddingToe.AutoSize = True
        Me.labPedal1PaddingToe.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1PaddingToe.Location = New System.Drawing.Point(112, 33)
        Me.labPedal1PaddingToe.Name = "labPedal1PaddingToe"
        Me.labPedal1PaddingToe.Size = New System.Drawing.Size(34, 18)
        Me.labPedal1PaddingToe.TabIndex = 1
        Me.labPedal1PaddingToe.Text = "Toe:"
        Me.labPedal1PaddingToe.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPedal1BS2.Image = My.Resources.bs2_small1
        Me.labPedal1BS2.Location = New System.Drawing.Point(111, 13)
        Me.labPedal1BS2.Name = "labPedal1BS2"
        Me.labPedal1BS2.Size = New System.Drawing.Size(114, 114)
        Me.labPedal1BS2.TabIndex = 3
        Me.labPedal1BS2.Visible = False
        Me.optPedal1Control.AutoSize = True
        Me.optPedal1Control.BackColor = System.Drawing.Color.Transparent
        Me.optPedal1Control.Location = New System.Drawing.Point(25, 86)
        Me.optPedal1Control.Name = "optPedal1Control"
        Me.optPedal1Control.Size = New System.Drawing.Size(127, 22)
        Me.optPedal1Control.TabIndex = 2
        Me.optPedal1Control.Tag = "2"
        Me.optPedal1Control.Text = "Controller Pedal"
        Me.optPedal1Control.UseVisualStyleBackColor = False
        Me.optPedal1BS2.AutoSize = True
        Me.optPedal1BS2.BackColor = System.Drawing.Color.Transparent
        Me.optPedal1BS2.Location = New System.Drawing.Point(25, 58)
        Me.optPedal1BS2.Name = "optPedal1BS2"
        Me.optPedal1BS2.Size = New System.Drawing.Size(200, 22)
        Me.optPedal1BS2.TabIndex = 1
        Me.optPedal1BS2.Tag = "1"
        Me.optPedal1BS2.Text = "BS-2 Up/Down Footswitches"
        Me.optPedal1BS2.UseVisualStyleBackColor = False
        Me.optPedal1None.AutoSize = True
        Me.optPedal1None.BackColor = System.Drawing.Color.Transparent
        Me.optPedal1None.Checked = True
        Me.optPedal1None.Location = New System.Drawing.Point(25, 30)
        Me.optPedal1None.Name = "optPedal1None"
        Me.optPedal1None.Size = New System.Drawing.Size(60, 22)
        Me.optPedal1None.TabIndex = 0
        Me.optPedal1None.TabStop = True
        Me.optPedal1None.Tag = "0"
        Me.optPedal1None.Text = "None"
        Me.optPedal1None.UseVisualStyleBackColor = False
        Me.labFswModelImageCopy.BackColor = System.Drawing.Color.Transparent
        Me.labFswModelImageCopy.ImageIndex = 4
        Me.labFswModelImageCopy.ImageList = Me.imgTbModels
        Me.labFswModelImageCopy.Location = New System.Drawing.Point(231, 13)
        Me.labFswModelImageCopy.Name = "labFswModelImageCopy"
        Me.labFswModelImageCopy.Size = New System.Drawing.Size(173, 74)
        Me.labFswModelImageCopy.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.labFswModelImageCopy, "Select your TB model on the toolbar above.")
        Me.labHelpPedalGlobal.BackColor = System.Drawing.Color.Transparent
        Me.labHelpPedalGlobal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labHelpPedalGlobal.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHelpPedalGlobal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labHelpPedalGlobal.ImageIndex = 0
        Me.labHelpPedalGlobal.ImageList = Me.imgInfo
        Me.labHelpPedalGlobal.Location = New System.Drawing.Point(823, 34)
        Me.labHelpPedalGlobal.Name = "labHelpPedalGlobal"
        Me.labHelpPedalGlobal.Size = New System.Drawing.Size(156, 33)
        Me.labHelpPedalGlobal.TabIndex = 2
        Me.labHelpPedalGlobal.Text = "Pedals && Pages ..."
        Me.labHelpPedalGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabDisplayOptions.BackColor = System.Drawing.Color.FromArgb(255, 254, 252)
        Me.tabDisplayOptions.Controls.Add(Me.grpDisplayHoldLeds)
        Me.tabDisplayOptions.Controls.Add(Me.grpDisplayMfc)
        Me.tabDisplayOptions.Controls.Add(Me.grpGloablAxeFx)
        Me.tabDisplayOptions.Controls.Add(Me.grpDisplayGroupLeds)
        Me.tabDisplayOptions.Controls.Add(Me.labHelpDisplay)
        Me.tabDisplayOptions.Location = New System.Drawing.Point(4, 27)
        Me.tabDisplayOptions.Name = "tabDisplayOptions"
        Me.tabDisplayOptions.Size = New System.Drawing.Size(1019, 471)
        Me.tabDisplayOptions.TabIndex = 2
        Me.tabDisplayOptions.Text = "Display && Axe-FX  "
        Me.grpDisplayHoldLeds.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpDisplayHoldLeds.Controls.Add(Me.labFswLeds)
        Me.grpDisplayHoldLeds.Controls.Add(Me.optHoldLedNone)
        Me.grpDisplayHoldLeds.Controls.Add(Me.optHoldLedFlash)
        Me.grpDisplayHoldLeds.Location = New System.Drawing.Point(775, 299)
        Me.grpDisplayHoldLeds.Name = "grpDisplayHoldLeds"
        Me.grpDisplayHoldLeds.Size = New System.Drawing.Size(183, 151)
        Me.grpDisplayHoldLeds.TabIndex = 4
        Me.grpDisplayHoldLeds.TabStop = False
        Me.grpDisplayHoldLeds.Text = " Hold Footswitch LEDs  "
        Me.labFswLeds.BackColor = System.Drawing.Color.Transparent
        Me.labFswLeds.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labFswLeds.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFswLeds.Image = CType(resources.GetObject("labFswLeds.Image"), System.Drawing.Image)
        Me.labFswLeds.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labFswLeds.Location = New System.Drawing.Point(26, 105)
        Me.labFswLeds.Name = "labFswLeds"
        Me.labFswLeds.Size = New System.Drawing.Size(129, 33)
        Me.labFswLeds.TabIndex = 2
        Me.labFswLeds.Text = "Footswitch LEDs"
        Me.labFswLeds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optHoldLedNone.AutoSize = True
        Me.optHoldLedNone.BackColor = System.Drawing.Color.Transparent
        Me.optHoldLedNone.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optHoldLedNone.ForeColor = System.Drawing.Color.Black
        Me.optHoldLedNone.Location = New System.Drawing.Point(29, 41)
        Me.optHoldLedNone.Name = "optHoldLedNone"
        Me.optHoldLedNone.Size = New System.Drawing.Size(59, 22)
        Me.optHoldLedNone.TabIndex = 0
        Me.optHoldLedNone.Tag = "1"
        Me.optHoldLedNone.Text = "None"
        Me.ToolTip.SetToolTip(Me.optHoldLedNone, "Show main footswitch LEDs only")
        Me.optHoldLedNone.UseVisualStyleBackColor = False
        Me.optHoldLedFlash.AutoSize = True
        Me.optHoldLedFlash.BackColor = System.Drawing.Color.Transparent
        Me.optHoldLedFlash.Checked = True
        Me.optHoldLedFlash.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optHoldLedFlash.ForeColor = System.Drawing.Color.Black
        Me.optHoldLedFlash.Location = New System.Drawing.Point(29, 69)
        Me.optHoldLedFlash.Name = "optHoldLedFlash"
        Me.optHoldLedFlash.Size = New System.Drawing.Size(76, 22)
        Me.optHoldLedFlash.TabIndex = 1
        Me.optHoldLedFlash.TabStop = True
        Me.optHoldLedFlash.Tag = "2"
        Me.optHoldLedFlash.Text = "Flashing"
        Me.ToolTip.SetToolTip(Me.optHoldLedFlash, "Show both main footswitch LEDs" & vbCrLf & "and hold footswitch LEDs")
        Me.optHoldLedFlash.UseVisualStyleBackColor = False
        Me.grpDisplayMfc.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpDisplayMfc.Controls.Add(Me.butDisplayBottomFallback)
        Me.grpDisplayMfc.Controls.Add(Me.butDisplayTopFallback)
        Me.grpDisplayMfc.Controls.Add(Me.labLcdPage)
        Me.grpDisplayMfc.Controls.Add(Me.labAbbrevLegend)
        Me.grpDisplayMfc.Controls.Add(Me.labLcdBottom)
        Me.grpDisplayMfc.Controls.Add(Me.labLcdTop)
        Me.grpDisplayMfc.Controls.Add(Me.chkDisplayPatchID)
        Me.grpDisplayMfc.Controls.Add(Me.cmbDisplayBottom)
        Me.grpDisplayMfc.Controls.Add(Me.chkDisplayBankID)
        Me.grpDisplayMfc.Controls.Add(Me.cmbDisplayTop)
        Me.grpDisplayMfc.Controls.Add(Me.butFxAbbrev)
        Me.grpDisplayMfc.Controls.Add(Me.chkDisplayPageNumber)
        Me.grpDisplayMfc.Location = New System.Drawing.Point(41, 38)
        Me.grpDisplayMfc.Name = "grpDisplayMfc"
        Me.grpDisplayMfc.Size = New System.Drawing.Size(328, 412)
        Me.grpDisplayMfc.TabIndex = 0
        Me.grpDisplayMfc.TabStop = False
        Me.grpDisplayMfc.Text = " MFC Display "
        Me.butDisplayBottomFallback.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.butDisplayBottomFallback.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butDisplayBottomFallback.FlatAppearance.BorderSize = 0
        Me.butDisplayBottomFallback.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butDisplayBottomFallback.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDisplayBottomFallback.ForeColor = System.Drawing.Color.Gray
        Me.butDisplayBottomFallback.Location = New System.Drawing.Point(37, 299)
        Me.butDisplayBottomFallback.Name = "butDisplayBottomFallback"
        Me.butDisplayBottomFallback.Size = New System.Drawing.Size(230, 22)
        Me.butDisplayBottomFallback.TabIndex = 9
        Me.butDisplayBottomFallback.Text = "(or MFC default)"
        Me.butDisplayBottomFallback.UseVisualStyleBackColor = False
        Me.butDisplayBottomFallback.Visible = False
        Me.butDisplayTopFallback.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.butDisplayTopFallback.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butDisplayTopFallback.FlatAppearance.BorderSize = 0
        Me.butDisplayTopFallback.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butDisplayTopFallback.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDisplayTopFallback.ForeColor = System.Drawing.Color.Gray
        Me.butDisplayTopFallback.Location = New System.Drawing.Point(37, 132)
        Me.butDisplayTopFallback.Name = "butDisplayTopFallback"
        Me.butDisplayTopFallback.Size = New System.Drawing.Size(230, 22)
        Me.butDisplayTopFallback.TabIndex = 3
        Me.butDisplayTopFallback.Text = "(or MFC default)"
        Me.butDisplayTopFallback.UseVisualStyleBackColor = False
        Me.butDisplayTopFallback.Visible = False
        Me.labLcdPage.AutoSize = True
        Me.labLcdPage.BackColor = System.Drawing.Color.White
        Me.labLcdPage.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcdPage.ForeColor = System.Drawing.Color.RoyalBlue
        Me.labLcdPage.Location = New System.Drawing.Point(51, 168)
        Me.labLcdPage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcdPage.Name = "labLcdPage"
        Me.labLcdPage.Size = New System.Drawing.Size(14, 15)
        Me.labLcdPage.TabIndex = 5
        Me.labLcdPage.Tag = "2"
        Me.labLcdPage.Text = "1"
        Me.labLcdPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labAbbrevLegend.BackColor = System.Drawing.Color.Transparent
        Me.labAbbrevLegend.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAbbrevLegend.ForeColor = System.Drawing.Color.FromArgb(148, 132, 116)
        Me.labAbbrevLegend.Location = New System.Drawing.Point(17, 373)
        Me.labAbbrevLegend.Name = "labAbbrevLegend"
        Me.labAbbrevLegend.Size = New System.Drawing.Size(272, 23)
        Me.labAbbrevLegend.TabIndex = 11
        Me.labAbbrevLegend.Text = "Abbreviations are shown as • above"
        Me.labAbbrevLegend.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labAbbrevLegend.Visible = False
        Me.labLcdBottom.BackColor = System.Drawing.Color.RoyalBlue
        Me.labLcdBottom.Font = New System.Drawing.Font("Consolas", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcdBottom.ForeColor = System.Drawing.Color.White
        Me.labLcdBottom.Location = New System.Drawing.Point(37, 190)
        Me.labLcdBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcdBottom.Name = "labLcdBottom"
        Me.labLcdBottom.Size = New System.Drawing.Size(230, 32)
        Me.labLcdBottom.TabIndex = 6
        Me.labLcdBottom.Tag = "2"
        Me.labLcdBottom.Text = "C7 Sample Patch_"
        Me.labLcdBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labLcdTop.BackColor = System.Drawing.Color.RoyalBlue
        Me.labLcdTop.Font = New System.Drawing.Font("Consolas", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcdTop.ForeColor = System.Drawing.Color.White
        Me.labLcdTop.Location = New System.Drawing.Point(37, 159)
        Me.labLcdTop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcdTop.Name = "labLcdTop"
        Me.labLcdTop.Size = New System.Drawing.Size(230, 32)
        Me.labLcdTop.TabIndex = 4
        Me.labLcdTop.Tag = "2"
        Me.labLcdTop.Text = "2B Sample Bank •"
        Me.labLcdTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDisplayPatchID.AutoSize = True
        Me.chkDisplayPatchID.BackColor = System.Drawing.Color.Transparent
        Me.chkDisplayPatchID.Location = New System.Drawing.Point(37, 242)
        Me.chkDisplayPatchID.Name = "chkDisplayPatchID"
        Me.chkDisplayPatchID.Size = New System.Drawing.Size(234, 22)
        Me.chkDisplayPatchID.TabIndex = 7
        Me.chkDisplayPatchID.Text = "Show MFC Patch ID at Bottom Left"
        Me.chkDisplayPatchID.UseVisualStyleBackColor = False
        Me.cmbDisplayBottom.BackColor = System.Drawing.Color.White
        Me.cmbDisplayBottom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisplayBottom.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbDisplayBottom.ForeColor = System.Drawing.Color.Black
        Me.cmbDisplayBottom.FormattingEnabled = True
        Me.cmbDisplayBottom.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbDisplayBottom.Location = New System.Drawing.Point(37, 271)
        Me.cmbDisplayBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbDisplayBottom.Name = "cmbDisplayBottom"
        Me.cmbDisplayBottom.Size = New System.Drawing.Size(230, 26)
        Me.cmbDisplayBottom.TabIndex = 8
        Me.chkDisplayBankID.AutoSize = True
        Me.chkDisplayBankID.BackColor = System.Drawing.Color.Transparent
        Me.chkDisplayBankID.Location = New System.Drawing.Point(37, 69)
        Me.chkDisplayBankID.Name = "chkDisplayBankID"
        Me.chkDisplayBankID.Size = New System.Drawing.Size(206, 22)
        Me.chkDisplayBankID.TabIndex = 1
        Me.chkDisplayBankID.Text = "Show MFC Bank ID at Top Left"
        Me.chkDisplayBankID.UseVisualStyleBackColor = False
        Me.cmbDisplayTop.BackColor = System.Drawing.Color.White
        Me.cmbDisplayTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisplayTop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbDisplayTop.ForeColor = System.Drawing.Color.Black
        Me.cmbDisplayTop.FormattingEnabled = True
        Me.cmbDisplayTop.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbDisplayTop.Location = New System.Drawing.Point(37, 103)
        Me.cmbDisplayTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbDisplayTop.Name = "cmbDisplayTop"
        Me.cmbDisplayTop.Size = New System.Drawing.Size(230, 26)
        Me.cmbDisplayTop.TabIndex = 2
        Me.butFxAbbrev.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.butFxAbbrev.FlatAppearance.BorderSize = 0
        Me.butFxAbbrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butFxAbbrev.ForeColor = System.Drawing.Color.Black
        Me.butFxAbbrev.Location = New System.Drawing.Point(37, 339)
        Me.butFxAbbrev.Name = "butFxAbbrev"
        Me.butFxAbbrev.Size = New System.Drawing.Size(230, 31)
        Me.butFxAbbrev.TabIndex = 10
        Me.butFxAbbrev.Text = "Effect Abbreviations ..."
        Me.butFxAbbrev.UseVisualStyleBackColor = False
        Me.chkDisplayPageNumber.AutoSize = True
        Me.chkDisplayPageNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkDisplayPageNumber.Location = New System.Drawing.Point(37, 41)
        Me.chkDisplayPageNumber.Name = "chkDisplayPageNumber"
        Me.chkDisplayPageNumber.Size = New System.Drawing.Size(214, 22)
        Me.chkDisplayPageNumber.TabIndex = 0
        Me.chkDisplayPageNumber.Text = "Show Page Number at Top Left"
        Me.chkDisplayPageNumber.UseVisualStyleBackColor = False
        Me.grpGloablAxeFx.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpGloablAxeFx.Controls.Add(Me.chkAxeFxAutoSync)
        Me.grpGloablAxeFx.Controls.Add(Me.labAxeFxEffectOff)
        Me.grpGloablAxeFx.Controls.Add(Me.cmbAxeFxEffectOff)
        Me.grpGloablAxeFx.Controls.Add(Me.labAxeFxInfo)
        Me.grpGloablAxeFx.Controls.Add(Me.chkAxeFxDisplayPreset1)
        Me.grpGloablAxeFx.Controls.Add(Me.chkAxeFxTempoBacktrack)
        Me.grpGloablAxeFx.Controls.Add(Me.chkAxeFxShowTempo)
        Me.grpGloablAxeFx.Controls.Add(Me.chkAxeFxShowTuner)
        Me.grpGloablAxeFx.Controls.Add(Me.labDisplayAxeFxModel)
        Me.grpGloablAxeFx.Controls.Add(Me.cmbAxeFxModel)
        Me.grpGloablAxeFx.Location = New System.Drawing.Point(417, 38)
        Me.grpGloablAxeFx.Name = "grpGloablAxeFx"
        Me.grpGloablAxeFx.Size = New System.Drawing.Size(313, 412)
        Me.grpGloablAxeFx.TabIndex = 1
        Me.grpGloablAxeFx.TabStop = False
        Me.grpGloablAxeFx.Text = " Axe-FX "
        Me.chkAxeFxAutoSync.AutoSize = True
        Me.chkAxeFxAutoSync.BackColor = System.Drawing.Color.Transparent
        Me.chkAxeFxAutoSync.Location = New System.Drawing.Point(31, 215)
        Me.chkAxeFxAutoSync.Name = "chkAxeFxAutoSync"
        Me.chkAxeFxAutoSync.Size = New System.Drawing.Size(190, 22)
        Me.chkAxeFxAutoSync.TabIndex = 6
        Me.chkAxeFxAutoSync.Text = "Synchronise Automatically"
        Me.chkAxeFxAutoSync.UseVisualStyleBackColor = False
        Me.labAxeFxEffectOff.Location = New System.Drawing.Point(28, 297)
        Me.labAxeFxEffectOff.Name = "labAxeFxEffectOff"
        Me.labAxeFxEffectOff.Size = New System.Drawing.Size(252, 59)
        Me.labAxeFxEffectOff.TabIndex = 8
        Me.labAxeFxEffectOff.Text = "For MFC effects that set their OFF/ON states from Axe-FX block messages, show effect-OFF LED as:"
        Me.ToolTip.SetToolTip(Me.labAxeFxEffectOff, "NOTE: Effect-ON LED is always GREEN," & vbCrLf & "although this can be changed for grouped effects." & vbCrLf & vbCrLf & "The effect-OFF LED colour applies only to main" & vbCrLf & "footswitch effects with no hold footswitch assigned.")
        Me.cmbAxeFxEffectOff.BackColor = System.Drawing.Color.White
        Me.cmbAxeFxEffectOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAxeFxEffectOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbAxeFxEffectOff.ForeColor = System.Drawing.Color.Black
        Me.cmbAxeFxEffectOff.FormattingEnabled = True
        Me.cmbAxeFxEffectOff.Location = New System.Drawing.Point(86, 360)
        Me.cmbAxeFxEffectOff.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbAxeFxEffectOff.Name = "cmbAxeFxEffectOff"
        Me.cmbAxeFxEffectOff.Size = New System.Drawing.Size(114, 26)
        Me.cmbAxeFxEffectOff.TabIndex = 9
        Me.labAxeFxInfo.BackColor = System.Drawing.Color.Transparent
        Me.labAxeFxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labAxeFxInfo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAxeFxInfo.Image = CType(resources.GetObject("labAxeFxInfo.Image"), System.Drawing.Image)
        Me.labAxeFxInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labAxeFxInfo.Location = New System.Drawing.Point(45, 251)
        Me.labAxeFxInfo.Name = "labAxeFxInfo"
        Me.labAxeFxInfo.Size = New System.Drawing.Size(167, 29)
        Me.labAxeFxInfo.TabIndex = 7
        Me.labAxeFxInfo.Text = "Axe-FX Information ..."
        Me.labAxeFxInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAxeFxDisplayPreset1.AutoSize = True
        Me.chkAxeFxDisplayPreset1.BackColor = System.Drawing.Color.Transparent
        Me.chkAxeFxDisplayPreset1.Location = New System.Drawing.Point(31, 187)
        Me.chkAxeFxDisplayPreset1.Name = "chkAxeFxDisplayPreset1"
        Me.chkAxeFxDisplayPreset1.Size = New System.Drawing.Size(204, 22)
        Me.chkAxeFxDisplayPreset1.TabIndex = 5
        Me.chkAxeFxDisplayPreset1.Text = "Preset Numbers Start From 1"
        Me.chkAxeFxDisplayPreset1.UseVisualStyleBackColor = False
        Me.chkAxeFxTempoBacktrack.AutoSize = True
        Me.chkAxeFxTempoBacktrack.BackColor = System.Drawing.Color.Transparent
        Me.chkAxeFxTempoBacktrack.Location = New System.Drawing.Point(31, 159)
        Me.chkAxeFxTempoBacktrack.Name = "chkAxeFxTempoBacktrack"
        Me.chkAxeFxTempoBacktrack.Size = New System.Drawing.Size(149, 22)
        Me.chkAxeFxTempoBacktrack.TabIndex = 4
        Me.chkAxeFxTempoBacktrack.Text = "Tempo Backtracking"
        Me.chkAxeFxTempoBacktrack.UseVisualStyleBackColor = False
        Me.chkAxeFxShowTempo.AutoSize = True
        Me.chkAxeFxShowTempo.BackColor = System.Drawing.Color.Transparent
        Me.chkAxeFxShowTempo.Checked = True
        Me.chkAxeFxShowTempo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAxeFxShowTempo.Location = New System.Drawing.Point(31, 131)
        Me.chkAxeFxShowTempo.Name = "chkAxeFxShowTempo"
        Me.chkAxeFxShowTempo.Size = New System.Drawing.Size(220, 22)
        Me.chkAxeFxShowTempo.TabIndex = 3
        Me.chkAxeFxShowTempo.Text = "Show Tempo on Tap Footswitch"
        Me.chkAxeFxShowTempo.UseVisualStyleBackColor = False
        Me.chkAxeFxShowTuner.AutoSize = True
        Me.chkAxeFxShowTuner.BackColor = System.Drawing.Color.Transparent
        Me.chkAxeFxShowTuner.Checked = True
        Me.chkAxeFxShowTuner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAxeFxShowTuner.Location = New System.Drawing.Point(31, 103)
        Me.chkAxeFxShowTuner.Name = "chkAxeFxShowTuner"
        Me.chkAxeFxShowTuner.Size = New System.Drawing.Size(187, 22)
        Me.chkAxeFxShowTuner.TabIndex = 2
        Me.chkAxeFxShowTuner.Text = "Show Tuner Automatically"
        Me.chkAxeFxShowTuner.UseVisualStyleBackColor = False
        Me.labDisplayAxeFxModel.AutoSize = True
        Me.labDisplayAxeFxModel.Location = New System.Drawing.Point(28, 45)
        Me.labDisplayAxeFxModel.Name = "labDisplayAxeFxModel"
        Me.labDisplayAxeFxModel.Size = New System.Drawing.Size(99, 18)
        Me.labDisplayAxeFxModel.TabIndex = 0
        Me.labDisplayAxeFxModel.Text = "Axe-FX Model:"
        Me.cmbAxeFxModel.BackColor = System.Drawing.Color.White
        Me.cmbAxeFxModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAxeFxModel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbAxeFxModel.ForeColor = System.Drawing.Color.Black
        Me.cmbAxeFxModel.FormattingEnabled = True
        Me.cmbAxeFxModel.Location = New System.Drawing.Point(133, 39)
        Me.cmbAxeFxModel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbAxeFxModel.Name = "cmbAxeFxModel"
        Me.cmbAxeFxModel.Size = New System.Drawing.Size(114, 26)
        Me.cmbAxeFxModel.TabIndex = 1
        Me.grpDisplayGroupLeds.BackColor = System.Drawing.Color.FromArgb(247, 245, 234)
        Me.grpDisplayGroupLeds.Controls.Add(Me.labShowGroupFx)
        Me.grpDisplayGroupLeds.Controls.Add(Me.Panel1)
        Me.grpDisplayGroupLeds.Controls.Add(Me.optGroupYellow)
        Me.grpDisplayGroupLeds.Controls.Add(Me.cmbGroupLEDs)
        Me.grpDisplayGroupLeds.Controls.Add(Me.optGroupRed)
        Me.grpDisplayGroupLeds.Controls.Add(Me.optGroupGreen)
        Me.grpDisplayGroupLeds.Location = New System.Drawing.Point(775, 95)
        Me.grpDisplayGroupLeds.Name = "grpDisplayGroupLeds"
        Me.grpDisplayGroupLeds.Size = New System.Drawing.Size(183, 176)
        Me.grpDisplayGroupLeds.TabIndex = 3
        Me.grpDisplayGroupLeds.TabStop = False
        Me.grpDisplayGroupLeds.Text = " Effect Group LEDs "
        Me.labShowGroupFx.BackColor = System.Drawing.Color.Transparent
        Me.labShowGroupFx.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labShowGroupFx.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labShowGroupFx.Image = CType(resources.GetObject("labShowGroupFx.Image"), System.Drawing.Image)
        Me.labShowGroupFx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labShowGroupFx.Location = New System.Drawing.Point(147, 37)
        Me.labShowGroupFx.Name = "labShowGroupFx"
        Me.labShowGroupFx.Size = New System.Drawing.Size(32, 33)
        Me.labShowGroupFx.TabIndex = 1
        Me.labShowGroupFx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.labGroupRed)
        Me.Panel1.Controls.Add(Me.labGroupYellow)
        Me.Panel1.Controls.Add(Me.labGroupGreen)
        Me.Panel1.Location = New System.Drawing.Point(37, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(21, 83)
        Me.Panel1.TabIndex = 11
        Me.labGroupRed.ImageIndex = 14
        Me.labGroupRed.ImageList = Me.imgLED
        Me.labGroupRed.Location = New System.Drawing.Point(3, 2)
        Me.labGroupRed.Name = "labGroupRed"
        Me.labGroupRed.Size = New System.Drawing.Size(16, 16)
        Me.labGroupRed.TabIndex = 0
        Me.imgLED.ImageStream = CType(resources.GetObject("imgLED.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLED.TransparentColor = System.Drawing.Color.Magenta
        Me.imgLED.Images.SetKeyName(0, "led-red(blk)_.png")
        Me.imgLED.Images.SetKeyName(1, "led-green(blk)_.png")
        Me.imgLED.Images.SetKeyName(2, "led-yellow(blk)_.png")
        Me.imgLED.Images.SetKeyName(3, "led-blue(blk)_.png")
        Me.imgLED.Images.SetKeyName(4, "led-magenta(blk)_.png")
        Me.imgLED.Images.SetKeyName(5, "led-cyan(blk)_.png")
        Me.imgLED.Images.SetKeyName(6, "led-white(blk)_.png")
        Me.imgLED.Images.SetKeyName(7, "led-red(blk)_f.png")
        Me.imgLED.Images.SetKeyName(8, "led-green(blk)_f.png")
        Me.imgLED.Images.SetKeyName(9, "led-yellow(blk)_f.png")
        Me.imgLED.Images.SetKeyName(10, "led-blue(blk)_f.png")
        Me.imgLED.Images.SetKeyName(11, "led-magenta(blk)_f.png")
        Me.imgLED.Images.SetKeyName(12, "led-cyan(blk)_f.png")
        Me.imgLED.Images.SetKeyName(13, "led-white(blk)_f.png")
        Me.imgLED.Images.SetKeyName(14, "led-none(blk)_.png")
        Me.labGroupYellow.ImageIndex = 14
        Me.labGroupYellow.ImageList = Me.imgLED
        Me.labGroupYellow.Location = New System.Drawing.Point(3, 58)
        Me.labGroupYellow.Name = "labGroupYellow"
        Me.labGroupYellow.Size = New System.Drawing.Size(16, 16)
        Me.labGroupYellow.TabIndex = 2
        Me.labGroupGreen.ImageIndex = 1
        Me.labGroupGreen.ImageList = Me.imgLED
        Me.labGroupGreen.Location = New System.Drawing.Point(3, 30)
        Me.labGroupGreen.Name = "labGroupGreen"
        Me.labGroupGreen.Size = New System.Drawing.Size(16, 16)
        Me.labGroupGreen.TabIndex = 1
        Me.optGroupYellow.AutoSize = True
        Me.optGroupYellow.BackColor = System.Drawing.Color.Transparent
        Me.optGroupYellow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optGroupYellow.ForeColor = System.Drawing.Color.Black
        Me.optGroupYellow.Location = New System.Drawing.Point(46, 135)
        Me.optGroupYellow.Name = "optGroupYellow"
        Me.optGroupYellow.Size = New System.Drawing.Size(91, 22)
        Me.optGroupYellow.TabIndex = 4
        Me.optGroupYellow.Tag = "3"
        Me.optGroupYellow.Text = "Yellow LED"
        Me.optGroupYellow.UseVisualStyleBackColor = False
        Me.cmbGroupLEDs.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cmbGroupLEDs.BackColor = System.Drawing.Color.White
        Me.cmbGroupLEDs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroupLEDs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbGroupLEDs.ForeColor = System.Drawing.Color.Black
        Me.cmbGroupLEDs.FormattingEnabled = True
        Me.cmbGroupLEDs.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "Bank P"})
        Me.cmbGroupLEDs.Location = New System.Drawing.Point(29, 39)
        Me.cmbGroupLEDs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbGroupLEDs.Name = "cmbGroupLEDs"
        Me.cmbGroupLEDs.Size = New System.Drawing.Size(112, 26)
        Me.cmbGroupLEDs.TabIndex = 0
        Me.optGroupRed.AutoSize = True
        Me.optGroupRed.BackColor = System.Drawing.Color.Transparent
        Me.optGroupRed.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optGroupRed.ForeColor = System.Drawing.Color.Black
        Me.optGroupRed.Location = New System.Drawing.Point(46, 79)
        Me.optGroupRed.Name = "optGroupRed"
        Me.optGroupRed.Size = New System.Drawing.Size(74, 22)
        Me.optGroupRed.TabIndex = 2
        Me.optGroupRed.Tag = "1"
        Me.optGroupRed.Text = "Red LED"
        Me.optGroupRed.UseVisualStyleBackColor = False
        Me.optGroupGreen.AutoSize = True
        Me.optGroupGreen.BackColor = System.Drawing.Color.Transparent
        Me.optGroupGreen.Checked = True
        Me.optGroupGreen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.optGroupGreen.ForeColor = System.Drawing.Color.Black
        Me.optGroupGreen.Location = New System.Drawing.Point(46, 107)
        Me.optGroupGreen.Name = "optGroupGreen"
        Me.optGroupGreen.Size = New System.Drawing.Size(88, 22)
        Me.optGroupGreen.TabIndex = 3
        Me.optGroupGreen.TabStop = True
        Me.optGroupGreen.Tag = "2"
        Me.optGroupGreen.Text = "Green LED"
        Me.optGroupGreen.UseVisualStyleBackColor = False
        Me.labHelpDisplay.BackColor = System.Drawing.Color.Transparent
        Me.labHelpDisplay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labHelpDisplay.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHelpDisplay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labHelpDisplay.ImageIndex = 0
        Me.labHelpDisplay.ImageList = Me.imgInfo
        Me.labHelpDisplay.Location = New System.Drawing.Point(823, 34)
        Me.labHelpDisplay.Name = "labHelpDisplay"
        Me.labHelpDisplay.Size = New System.Drawing.Size(166, 33)
        Me.labHelpDisplay.TabIndex = 2
        Me.labHelpDisplay.Text = "Display && Axe-FX ..."
        Me.labHelpDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabSetLists.BackColor = System.Drawing.Color.White
        Me.tabSetLists.Controls.Add(Me.RoundedLabel1)
        Me.tabSetLists.Controls.Add(Me.RoundedLabel2)
    End Sub
#End Region

End Class
