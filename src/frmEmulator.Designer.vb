Partial Class frmEmulator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmulator))
        Me.labPage = New System.Windows.Forms.Label()
        Me.scrPedal2 = New System.Windows.Forms.VScrollBar()
        Me.labLcd2 = New System.Windows.Forms.Label()
        Me.labLcd1 = New System.Windows.Forms.Label()
        Me.scrPedal1 = New System.Windows.Forms.VScrollBar()
        Me.scrPedal0 = New System.Windows.Forms.VScrollBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMidiOutDevices = New System.Windows.Forms.ComboBox()
        Me.rtbMidi = New System.Windows.Forms.RichTextBox()
        Me.mnuRtb = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRtbCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRtbCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRtbClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgLED = New System.Windows.Forms.ImageList(Me.components)
        Me.timHold = New System.Windows.Forms.Timer(Me.components)
        Me.labLed07 = New System.Windows.Forms.Label()
        Me.labLed08 = New System.Windows.Forms.Label()
        Me.labLed09 = New System.Windows.Forms.Label()
        Me.labLed10 = New System.Windows.Forms.Label()
        Me.labLed11 = New System.Windows.Forms.Label()
        Me.labLed12 = New System.Windows.Forms.Label()
        Me.labLed06 = New System.Windows.Forms.Label()
        Me.labLed05 = New System.Windows.Forms.Label()
        Me.labLed04 = New System.Windows.Forms.Label()
        Me.labLed03 = New System.Windows.Forms.Label()
        Me.labLed02 = New System.Windows.Forms.Label()
        Me.labLed01 = New System.Windows.Forms.Label()
        Me.labLcdPage = New System.Windows.Forms.Label()
        Me.labPedalLed00 = New System.Windows.Forms.Label()
        Me.labPedalLed08 = New System.Windows.Forms.Label()
        Me.labPedalLed01 = New System.Windows.Forms.Label()
        Me.labPedalLed09 = New System.Windows.Forms.Label()
        Me.labPedal1A = New System.Windows.Forms.Label()
        Me.labPedal1B = New System.Windows.Forms.Label()
        Me.labPedal2B = New System.Windows.Forms.Label()
        Me.labPedal2A = New System.Windows.Forms.Label()
        Me.labPedalLed11 = New System.Windows.Forms.Label()
        Me.labPedalLed03 = New System.Windows.Forms.Label()
        Me.labPedalLed10 = New System.Windows.Forms.Label()
        Me.labPedalLed02 = New System.Windows.Forms.Label()
        Me.labPedalLed13 = New System.Windows.Forms.Label()
        Me.labPedalLed05 = New System.Windows.Forms.Label()
        Me.labPedalLed12 = New System.Windows.Forms.Label()
        Me.labPedalLed04 = New System.Windows.Forms.Label()
        Me.labPedalLed15 = New System.Windows.Forms.Label()
        Me.labPedalLed07 = New System.Windows.Forms.Label()
        Me.labPedalLed14 = New System.Windows.Forms.Label()
        Me.labPedalLed06 = New System.Windows.Forms.Label()
        Me.pnlPedal0 = New System.Windows.Forms.Panel()
        Me.chkPedal0 = New System.Windows.Forms.CheckBox()
        Me.labArrowUp = New System.Windows.Forms.Label()
        Me.labArrowDown = New System.Windows.Forms.Label()
        Me.chkPedal1 = New System.Windows.Forms.CheckBox()
        Me.chkPedal2 = New System.Windows.Forms.CheckBox()
        Me.pnlPedal1 = New System.Windows.Forms.Panel()
        Me.labDown1 = New MFC_Edit.RoundedLabel()
        Me.labUp1 = New MFC_Edit.RoundedLabel()
        Me.pnlPedal2 = New System.Windows.Forms.Panel()
        Me.labUp2 = New MFC_Edit.RoundedLabel()
        Me.labDown2 = New MFC_Edit.RoundedLabel()
        Me.labUnderPedal = New System.Windows.Forms.Label()
        Me.timFlash = New System.Windows.Forms.Timer(Me.components)
        Me.labPageDown = New System.Windows.Forms.Label()
        Me.labPageUp = New System.Windows.Forms.Label()
        Me.labFsw06a = New MFC_Edit.RoundedLabel()
        Me.labFsw12a = New MFC_Edit.RoundedLabel()
        Me.labFsw05a = New MFC_Edit.RoundedLabel()
        Me.labFsw04a = New MFC_Edit.RoundedLabel()
        Me.labFsw03a = New MFC_Edit.RoundedLabel()
        Me.labFsw02a = New MFC_Edit.RoundedLabel()
        Me.labFsw01a = New MFC_Edit.RoundedLabel()
        Me.labFsw11a = New MFC_Edit.RoundedLabel()
        Me.labFsw10a = New MFC_Edit.RoundedLabel()
        Me.labFsw09a = New MFC_Edit.RoundedLabel()
        Me.labFsw08a = New MFC_Edit.RoundedLabel()
        Me.labFsw07a = New MFC_Edit.RoundedLabel()
        Me.labFsw06b = New MFC_Edit.RoundedLabel()
        Me.labFsw12b = New MFC_Edit.RoundedLabel()
        Me.labFsw11b = New MFC_Edit.RoundedLabel()
        Me.labFsw10b = New MFC_Edit.RoundedLabel()
        Me.labFsw09b = New MFC_Edit.RoundedLabel()
        Me.labFsw08b = New MFC_Edit.RoundedLabel()
        Me.labFsw07b = New MFC_Edit.RoundedLabel()
        Me.labFsw05b = New MFC_Edit.RoundedLabel()
        Me.labFsw04b = New MFC_Edit.RoundedLabel()
        Me.labFsw03b = New MFC_Edit.RoundedLabel()
        Me.labFsw02b = New MFC_Edit.RoundedLabel()
        Me.labFsw01b = New MFC_Edit.RoundedLabel()
        Me.mnuRtb.SuspendLayout()
        Me.pnlPedal0.SuspendLayout()
        Me.pnlPedal1.SuspendLayout()
        Me.pnlPedal2.SuspendLayout()
        Me.SuspendLayout()
        '
        'labPage
        '
        Me.labPage.BackColor = System.Drawing.Color.Transparent
        Me.labPage.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPage.ForeColor = System.Drawing.Color.White
        Me.labPage.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPage.ImageKey = "led-red(blk).png"
        Me.labPage.Location = New System.Drawing.Point(595, 28)
        Me.labPage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPage.Name = "labPage"
        Me.labPage.Size = New System.Drawing.Size(67, 18)
        Me.labPage.TabIndex = 114
        Me.labPage.Text = "Page 1"
        Me.labPage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labPage.UseMnemonic = False
        '
        'scrPedal2
        '
        Me.scrPedal2.Location = New System.Drawing.Point(30, 26)
        Me.scrPedal2.Maximum = 264
        Me.scrPedal2.Name = "scrPedal2"
        Me.scrPedal2.Size = New System.Drawing.Size(23, 142)
        Me.scrPedal2.SmallChange = 2
        Me.scrPedal2.TabIndex = 5
        Me.scrPedal2.TabStop = True
        Me.scrPedal2.Tag = "2"
        Me.scrPedal2.Value = 255
        '
        'labLcd2
        '
        Me.labLcd2.BackColor = System.Drawing.Color.RoyalBlue
        Me.labLcd2.Font = New System.Drawing.Font("Consolas", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcd2.ForeColor = System.Drawing.Color.White
        Me.labLcd2.Location = New System.Drawing.Point(367, 34)
        Me.labLcd2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcd2.Name = "labLcd2"
        Me.labLcd2.Size = New System.Drawing.Size(151, 20)
        Me.labLcd2.TabIndex = 99
        Me.labLcd2.Text = "0123456789012345"
        Me.labLcd2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labLcd2.UseMnemonic = False
        '
        'labLcd1
        '
        Me.labLcd1.BackColor = System.Drawing.Color.RoyalBlue
        Me.labLcd1.Font = New System.Drawing.Font("Consolas", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcd1.ForeColor = System.Drawing.Color.White
        Me.labLcd1.Location = New System.Drawing.Point(367, 14)
        Me.labLcd1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcd1.Name = "labLcd1"
        Me.labLcd1.Size = New System.Drawing.Size(151, 20)
        Me.labLcd1.TabIndex = 98
        Me.labLcd1.Text = "0123456789012345"
        Me.labLcd1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labLcd1.UseMnemonic = False
        '
        'scrPedal1
        '
        Me.scrPedal1.Location = New System.Drawing.Point(44, 26)
        Me.scrPedal1.Maximum = 264
        Me.scrPedal1.Name = "scrPedal1"
        Me.scrPedal1.Size = New System.Drawing.Size(23, 142)
        Me.scrPedal1.SmallChange = 2
        Me.scrPedal1.TabIndex = 3
        Me.scrPedal1.TabStop = True
        Me.scrPedal1.Tag = "1"
        Me.scrPedal1.Value = 255
        '
        'scrPedal0
        '
        Me.scrPedal0.Location = New System.Drawing.Point(22, 26)
        Me.scrPedal0.Maximum = 264
        Me.scrPedal0.Name = "scrPedal0"
        Me.scrPedal0.Size = New System.Drawing.Size(23, 142)
        Me.scrPedal0.SmallChange = 2
        Me.scrPedal0.TabIndex = 1
        Me.scrPedal0.TabStop = True
        Me.scrPedal0.Tag = "0"
        Me.scrPedal0.Value = 255
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(19, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "MIDI Out:"
        '
        'cmbMidiOutDevices
        '
        Me.cmbMidiOutDevices.BackColor = System.Drawing.Color.Black
        Me.cmbMidiOutDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMidiOutDevices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMidiOutDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMidiOutDevices.ForeColor = System.Drawing.Color.White
        Me.cmbMidiOutDevices.FormattingEnabled = True
        Me.cmbMidiOutDevices.Location = New System.Drawing.Point(93, 24)
        Me.cmbMidiOutDevices.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbMidiOutDevices.Name = "cmbMidiOutDevices"
        Me.cmbMidiOutDevices.Size = New System.Drawing.Size(200, 21)
        Me.cmbMidiOutDevices.TabIndex = 6
        '
        'rtbMidi
        '
        Me.rtbMidi.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.rtbMidi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbMidi.ContextMenuStrip = Me.mnuRtb
        Me.rtbMidi.DetectUrls = False
        Me.rtbMidi.Dock = System.Windows.Forms.DockStyle.Right
        Me.rtbMidi.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbMidi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.rtbMidi.Location = New System.Drawing.Point(1079, 0)
        Me.rtbMidi.Name = "rtbMidi"
        Me.rtbMidi.ReadOnly = True
        Me.rtbMidi.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbMidi.Size = New System.Drawing.Size(206, 183)
        Me.rtbMidi.TabIndex = 0
        Me.rtbMidi.Text = ""
        '
        'mnuRtb
        '
        Me.mnuRtb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRtbCopy, Me.mnuRtbCopyAll, Me.ToolStripMenuItem1, Me.mnuRtbClear})
        Me.mnuRtb.Name = "mnuRtbMidi"
        Me.mnuRtb.Size = New System.Drawing.Size(180, 76)
        '
        'mnuRtbCopy
        '
        Me.mnuRtbCopy.Name = "mnuRtbCopy"
        Me.mnuRtbCopy.ShortcutKeyDisplayString = "Ctrl+C"
        Me.mnuRtbCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuRtbCopy.Size = New System.Drawing.Size(179, 22)
        Me.mnuRtbCopy.Text = "Copy"
        '
        'mnuRtbCopyAll
        '
        Me.mnuRtbCopyAll.Name = "mnuRtbCopyAll"
        Me.mnuRtbCopyAll.ShortcutKeyDisplayString = "Ctrl+A"
        Me.mnuRtbCopyAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuRtbCopyAll.Size = New System.Drawing.Size(179, 22)
        Me.mnuRtbCopyAll.Text = "Copy All"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(176, 6)
        '
        'mnuRtbClear
        '
        Me.mnuRtbClear.Name = "mnuRtbClear"
        Me.mnuRtbClear.ShortcutKeyDisplayString = "Del"
        Me.mnuRtbClear.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuRtbClear.Size = New System.Drawing.Size(179, 22)
        Me.mnuRtbClear.Text = "Clear Messages"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 100
        '
        'imgLED
        '
        Me.imgLED.ImageStream = CType(resources.GetObject("imgLED.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLED.TransparentColor = System.Drawing.Color.Magenta
        Me.imgLED.Images.SetKeyName(0, "led-black(blk)_.png")
        Me.imgLED.Images.SetKeyName(1, "led-red(blk).png")
        Me.imgLED.Images.SetKeyName(2, "led-green(blk).png")
        Me.imgLED.Images.SetKeyName(3, "led-yellow(blk).png")
        Me.imgLED.Images.SetKeyName(4, "led-blue(blk)_2.png")
        Me.imgLED.Images.SetKeyName(5, "led-magenta(blk).png")
        Me.imgLED.Images.SetKeyName(6, "led-cyan(blk).png")
        Me.imgLED.Images.SetKeyName(7, "led-white(blk).png")
        Me.imgLED.Images.SetKeyName(8, "led-none.png")
        '
        'timHold
        '
        Me.timHold.Interval = 1000
        '
        'labLed07
        '
        Me.labLed07.ImageIndex = 0
        Me.labLed07.ImageList = Me.imgLED
        Me.labLed07.Location = New System.Drawing.Point(68, 59)
        Me.labLed07.Name = "labLed07"
        Me.labLed07.Size = New System.Drawing.Size(16, 16)
        Me.labLed07.TabIndex = 124
        '
        'labLed08
        '
        Me.labLed08.ImageIndex = 0
        Me.labLed08.ImageList = Me.imgLED
        Me.labLed08.Location = New System.Drawing.Point(184, 59)
        Me.labLed08.Name = "labLed08"
        Me.labLed08.Size = New System.Drawing.Size(16, 16)
        Me.labLed08.TabIndex = 125
        '
        'labLed09
        '
        Me.labLed09.ImageIndex = 0
        Me.labLed09.ImageList = Me.imgLED
        Me.labLed09.Location = New System.Drawing.Point(300, 59)
        Me.labLed09.Name = "labLed09"
        Me.labLed09.Size = New System.Drawing.Size(16, 16)
        Me.labLed09.TabIndex = 126
        '
        'labLed10
        '
        Me.labLed10.ImageIndex = 0
        Me.labLed10.ImageList = Me.imgLED
        Me.labLed10.Location = New System.Drawing.Point(415, 59)
        Me.labLed10.Name = "labLed10"
        Me.labLed10.Size = New System.Drawing.Size(16, 16)
        Me.labLed10.TabIndex = 127
        '
        'labLed11
        '
        Me.labLed11.ImageIndex = 0
        Me.labLed11.ImageList = Me.imgLED
        Me.labLed11.Location = New System.Drawing.Point(531, 59)
        Me.labLed11.Name = "labLed11"
        Me.labLed11.Size = New System.Drawing.Size(16, 16)
        Me.labLed11.TabIndex = 128
        '
        'labLed12
        '
        Me.labLed12.ImageIndex = 0
        Me.labLed12.ImageList = Me.imgLED
        Me.labLed12.Location = New System.Drawing.Point(646, 59)
        Me.labLed12.Name = "labLed12"
        Me.labLed12.Size = New System.Drawing.Size(16, 16)
        Me.labLed12.TabIndex = 129
        '
        'labLed06
        '
        Me.labLed06.ImageIndex = 0
        Me.labLed06.ImageList = Me.imgLED
        Me.labLed06.Location = New System.Drawing.Point(646, 122)
        Me.labLed06.Name = "labLed06"
        Me.labLed06.Size = New System.Drawing.Size(16, 16)
        Me.labLed06.TabIndex = 135
        '
        'labLed05
        '
        Me.labLed05.ImageIndex = 0
        Me.labLed05.ImageList = Me.imgLED
        Me.labLed05.Location = New System.Drawing.Point(531, 122)
        Me.labLed05.Name = "labLed05"
        Me.labLed05.Size = New System.Drawing.Size(16, 16)
        Me.labLed05.TabIndex = 134
        '
        'labLed04
        '
        Me.labLed04.ImageIndex = 0
        Me.labLed04.ImageList = Me.imgLED
        Me.labLed04.Location = New System.Drawing.Point(415, 122)
        Me.labLed04.Name = "labLed04"
        Me.labLed04.Size = New System.Drawing.Size(16, 16)
        Me.labLed04.TabIndex = 133
        '
        'labLed03
        '
        Me.labLed03.ImageIndex = 0
        Me.labLed03.ImageList = Me.imgLED
        Me.labLed03.Location = New System.Drawing.Point(300, 122)
        Me.labLed03.Name = "labLed03"
        Me.labLed03.Size = New System.Drawing.Size(16, 16)
        Me.labLed03.TabIndex = 132
        '
        'labLed02
        '
        Me.labLed02.ImageIndex = 0
        Me.labLed02.ImageList = Me.imgLED
        Me.labLed02.Location = New System.Drawing.Point(184, 122)
        Me.labLed02.Name = "labLed02"
        Me.labLed02.Size = New System.Drawing.Size(16, 16)
        Me.labLed02.TabIndex = 131
        '
        'labLed01
        '
        Me.labLed01.ImageIndex = 0
        Me.labLed01.ImageList = Me.imgLED
        Me.labLed01.Location = New System.Drawing.Point(68, 122)
        Me.labLed01.Name = "labLed01"
        Me.labLed01.Size = New System.Drawing.Size(16, 16)
        Me.labLed01.TabIndex = 130
        '
        'labLcdPage
        '
        Me.labLcdPage.AutoSize = True
        Me.labLcdPage.BackColor = System.Drawing.Color.White
        Me.labLcdPage.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLcdPage.ForeColor = System.Drawing.Color.RoyalBlue
        Me.labLcdPage.Location = New System.Drawing.Point(371, 17)
        Me.labLcdPage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labLcdPage.Name = "labLcdPage"
        Me.labLcdPage.Size = New System.Drawing.Size(13, 13)
        Me.labLcdPage.TabIndex = 137
        Me.labLcdPage.Tag = "2"
        Me.labLcdPage.Text = "1"
        Me.labLcdPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labLcdPage.UseMnemonic = False
        '
        'labPedalLed00
        '
        Me.labPedalLed00.ImageIndex = 0
        Me.labPedalLed00.ImageList = Me.imgLED
        Me.labPedalLed00.Location = New System.Drawing.Point(4, 26)
        Me.labPedalLed00.Name = "labPedalLed00"
        Me.labPedalLed00.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed00.TabIndex = 138
        '
        'labPedalLed08
        '
        Me.labPedalLed08.ImageIndex = 0
        Me.labPedalLed08.ImageList = Me.imgLED
        Me.labPedalLed08.Location = New System.Drawing.Point(48, 26)
        Me.labPedalLed08.Name = "labPedalLed08"
        Me.labPedalLed08.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed08.TabIndex = 139
        '
        'labPedalLed01
        '
        Me.labPedalLed01.ImageIndex = 0
        Me.labPedalLed01.ImageList = Me.imgLED
        Me.labPedalLed01.Location = New System.Drawing.Point(4, 44)
        Me.labPedalLed01.Name = "labPedalLed01"
        Me.labPedalLed01.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed01.TabIndex = 140
        '
        'labPedalLed09
        '
        Me.labPedalLed09.ImageIndex = 0
        Me.labPedalLed09.ImageList = Me.imgLED
        Me.labPedalLed09.Location = New System.Drawing.Point(48, 44)
        Me.labPedalLed09.Name = "labPedalLed09"
        Me.labPedalLed09.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed09.TabIndex = 141
        '
        'labPedal1A
        '
        Me.labPedal1A.AutoSize = True
        Me.labPedal1A.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1A.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal1A.ForeColor = System.Drawing.Color.White
        Me.labPedal1A.Location = New System.Drawing.Point(26, 47)
        Me.labPedal1A.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPedal1A.Name = "labPedal1A"
        Me.labPedal1A.Size = New System.Drawing.Size(17, 18)
        Me.labPedal1A.TabIndex = 142
        Me.labPedal1A.Text = "A"
        Me.labPedal1A.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labPedal1B
        '
        Me.labPedal1B.AutoSize = True
        Me.labPedal1B.BackColor = System.Drawing.Color.Transparent
        Me.labPedal1B.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal1B.ForeColor = System.Drawing.Color.White
        Me.labPedal1B.Location = New System.Drawing.Point(71, 47)
        Me.labPedal1B.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPedal1B.Name = "labPedal1B"
        Me.labPedal1B.Size = New System.Drawing.Size(16, 18)
        Me.labPedal1B.TabIndex = 143
        Me.labPedal1B.Text = "B"
        Me.labPedal1B.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labPedal1B.Visible = False
        '
        'labPedal2B
        '
        Me.labPedal2B.AutoSize = True
        Me.labPedal2B.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2B.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal2B.ForeColor = System.Drawing.Color.White
        Me.labPedal2B.Location = New System.Drawing.Point(57, 47)
        Me.labPedal2B.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPedal2B.Name = "labPedal2B"
        Me.labPedal2B.Size = New System.Drawing.Size(16, 18)
        Me.labPedal2B.TabIndex = 145
        Me.labPedal2B.Text = "B"
        Me.labPedal2B.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labPedal2B.Visible = False
        '
        'labPedal2A
        '
        Me.labPedal2A.AutoSize = True
        Me.labPedal2A.BackColor = System.Drawing.Color.Transparent
        Me.labPedal2A.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedal2A.ForeColor = System.Drawing.Color.White
        Me.labPedal2A.Location = New System.Drawing.Point(2, 47)
        Me.labPedal2A.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPedal2A.Name = "labPedal2A"
        Me.labPedal2A.Size = New System.Drawing.Size(17, 18)
        Me.labPedal2A.TabIndex = 144
        Me.labPedal2A.Text = "A"
        Me.labPedal2A.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labPedalLed11
        '
        Me.labPedalLed11.ImageIndex = 0
        Me.labPedalLed11.ImageList = Me.imgLED
        Me.labPedalLed11.Location = New System.Drawing.Point(48, 80)
        Me.labPedalLed11.Name = "labPedalLed11"
        Me.labPedalLed11.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed11.TabIndex = 149
        '
        'labPedalLed03
        '
        Me.labPedalLed03.ImageIndex = 0
        Me.labPedalLed03.ImageList = Me.imgLED
        Me.labPedalLed03.Location = New System.Drawing.Point(4, 80)
        Me.labPedalLed03.Name = "labPedalLed03"
        Me.labPedalLed03.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed03.TabIndex = 148
        '
        'labPedalLed10
        '
        Me.labPedalLed10.ImageIndex = 0
        Me.labPedalLed10.ImageList = Me.imgLED
        Me.labPedalLed10.Location = New System.Drawing.Point(48, 62)
        Me.labPedalLed10.Name = "labPedalLed10"
        Me.labPedalLed10.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed10.TabIndex = 147
        '
        'labPedalLed02
        '
        Me.labPedalLed02.ImageIndex = 0
        Me.labPedalLed02.ImageList = Me.imgLED
        Me.labPedalLed02.Location = New System.Drawing.Point(4, 62)
        Me.labPedalLed02.Name = "labPedalLed02"
        Me.labPedalLed02.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed02.TabIndex = 146
        '
        'labPedalLed13
        '
        Me.labPedalLed13.ImageIndex = 0
        Me.labPedalLed13.ImageList = Me.imgLED
        Me.labPedalLed13.Location = New System.Drawing.Point(48, 116)
        Me.labPedalLed13.Name = "labPedalLed13"
        Me.labPedalLed13.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed13.TabIndex = 153
        '
        'labPedalLed05
        '
        Me.labPedalLed05.ImageIndex = 0
        Me.labPedalLed05.ImageList = Me.imgLED
        Me.labPedalLed05.Location = New System.Drawing.Point(4, 116)
        Me.labPedalLed05.Name = "labPedalLed05"
        Me.labPedalLed05.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed05.TabIndex = 152
        '
        'labPedalLed12
        '
        Me.labPedalLed12.ImageIndex = 0
        Me.labPedalLed12.ImageList = Me.imgLED
        Me.labPedalLed12.Location = New System.Drawing.Point(48, 98)
        Me.labPedalLed12.Name = "labPedalLed12"
        Me.labPedalLed12.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed12.TabIndex = 151
        '
        'labPedalLed04
        '
        Me.labPedalLed04.ImageIndex = 0
        Me.labPedalLed04.ImageList = Me.imgLED
        Me.labPedalLed04.Location = New System.Drawing.Point(4, 98)
        Me.labPedalLed04.Name = "labPedalLed04"
        Me.labPedalLed04.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed04.TabIndex = 150
        '
        'labPedalLed15
        '
        Me.labPedalLed15.ImageIndex = 0
        Me.labPedalLed15.ImageList = Me.imgLED
        Me.labPedalLed15.Location = New System.Drawing.Point(48, 152)
        Me.labPedalLed15.Name = "labPedalLed15"
        Me.labPedalLed15.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed15.TabIndex = 1
        '
        'labPedalLed07
        '
        Me.labPedalLed07.ImageIndex = 0
        Me.labPedalLed07.ImageList = Me.imgLED
        Me.labPedalLed07.Location = New System.Drawing.Point(4, 152)
        Me.labPedalLed07.Name = "labPedalLed07"
        Me.labPedalLed07.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed07.TabIndex = 156
        '
        'labPedalLed14
        '
        Me.labPedalLed14.ImageIndex = 0
        Me.labPedalLed14.ImageList = Me.imgLED
        Me.labPedalLed14.Location = New System.Drawing.Point(48, 134)
        Me.labPedalLed14.Name = "labPedalLed14"
        Me.labPedalLed14.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed14.TabIndex = 155
        '
        'labPedalLed06
        '
        Me.labPedalLed06.ImageIndex = 0
        Me.labPedalLed06.ImageList = Me.imgLED
        Me.labPedalLed06.Location = New System.Drawing.Point(4, 134)
        Me.labPedalLed06.Name = "labPedalLed06"
        Me.labPedalLed06.Size = New System.Drawing.Size(16, 16)
        Me.labPedalLed06.TabIndex = 154
        '
        'pnlPedal0
        '
        Me.pnlPedal0.Controls.Add(Me.chkPedal0)
        Me.pnlPedal0.Controls.Add(Me.scrPedal0)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed15)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed00)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed07)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed08)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed14)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed01)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed06)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed09)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed13)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed02)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed05)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed10)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed12)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed03)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed04)
        Me.pnlPedal0.Controls.Add(Me.labPedalLed11)
        Me.pnlPedal0.Location = New System.Drawing.Point(734, 0)
        Me.pnlPedal0.Name = "pnlPedal0"
        Me.pnlPedal0.Size = New System.Drawing.Size(74, 179)
        Me.pnlPedal0.TabIndex = 158
        '
        'chkPedal0
        '
        Me.chkPedal0.AutoSize = True
        Me.chkPedal0.Checked = True
        Me.chkPedal0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPedal0.ForeColor = System.Drawing.Color.Silver
        Me.chkPedal0.Location = New System.Drawing.Point(3, 3)
        Me.chkPedal0.Name = "chkPedal0"
        Me.chkPedal0.Size = New System.Drawing.Size(72, 22)
        Me.chkPedal0.TabIndex = 0
        Me.chkPedal0.Text = "Pedal 0"
        Me.chkPedal0.UseVisualStyleBackColor = True
        '
        'labArrowUp
        '
        Me.labArrowUp.AutoSize = True
        Me.labArrowUp.BackColor = System.Drawing.Color.Transparent
        Me.labArrowUp.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labArrowUp.ForeColor = System.Drawing.Color.Silver
        Me.labArrowUp.Location = New System.Drawing.Point(909, 78)
        Me.labArrowUp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labArrowUp.Name = "labArrowUp"
        Me.labArrowUp.Size = New System.Drawing.Size(19, 15)
        Me.labArrowUp.TabIndex = 159
        Me.labArrowUp.Tag = "65"
        Me.labArrowUp.Text = "↑"
        Me.labArrowUp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labArrowUp.Visible = False
        '
        'labArrowDown
        '
        Me.labArrowDown.AutoSize = True
        Me.labArrowDown.BackColor = System.Drawing.Color.Transparent
        Me.labArrowDown.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labArrowDown.ForeColor = System.Drawing.Color.Silver
        Me.labArrowDown.Location = New System.Drawing.Point(909, 108)
        Me.labArrowDown.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labArrowDown.Name = "labArrowDown"
        Me.labArrowDown.Size = New System.Drawing.Size(19, 15)
        Me.labArrowDown.TabIndex = 160
        Me.labArrowDown.Tag = "64"
        Me.labArrowDown.Text = "↓"
        Me.labArrowDown.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labArrowDown.Visible = False
        '
        'chkPedal1
        '
        Me.chkPedal1.AutoSize = True
        Me.chkPedal1.Checked = True
        Me.chkPedal1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPedal1.ForeColor = System.Drawing.Color.Silver
        Me.chkPedal1.Location = New System.Drawing.Point(24, 3)
        Me.chkPedal1.Name = "chkPedal1"
        Me.chkPedal1.Size = New System.Drawing.Size(72, 22)
        Me.chkPedal1.TabIndex = 2
        Me.chkPedal1.Text = "Pedal 1"
        Me.chkPedal1.UseVisualStyleBackColor = True
        '
        'chkPedal2
        '
        Me.chkPedal2.AutoSize = True
        Me.chkPedal2.Checked = True
        Me.chkPedal2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPedal2.ForeColor = System.Drawing.Color.Silver
        Me.chkPedal2.Location = New System.Drawing.Point(10, 3)
        Me.chkPedal2.Name = "chkPedal2"
        Me.chkPedal2.Size = New System.Drawing.Size(72, 22)
        Me.chkPedal2.TabIndex = 4
        Me.chkPedal2.Text = "Pedal 2"
        Me.chkPedal2.UseVisualStyleBackColor = True
        '
        'pnlPedal1
        '
        Me.pnlPedal1.Controls.Add(Me.labDown1)
        Me.pnlPedal1.Controls.Add(Me.labUp1)
        Me.pnlPedal1.Controls.Add(Me.chkPedal1)
        Me.pnlPedal1.Controls.Add(Me.scrPedal1)
        Me.pnlPedal1.Controls.Add(Me.labPedal1B)
        Me.pnlPedal1.Controls.Add(Me.labPedal1A)
        Me.pnlPedal1.Location = New System.Drawing.Point(809, 0)
        Me.pnlPedal1.Name = "pnlPedal1"
        Me.pnlPedal1.Size = New System.Drawing.Size(100, 179)
        Me.pnlPedal1.TabIndex = 166
        '
        'labDown1
        '
        Me.labDown1.BackColor = System.Drawing.Color.Transparent
        Me.labDown1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.labDown1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDown1.ForeColor = System.Drawing.Color.White
        Me.labDown1.Location = New System.Drawing.Point(13, 102)
        Me.labDown1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labDown1.Name = "labDown1"
        Me.labDown1.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labDown1.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labDown1.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labDown1.RoundedOpacity = 255
        Me.labDown1.RoundedRadius = 6
        Me.labDown1.Size = New System.Drawing.Size(88, 26)
        Me.labDown1.TabIndex = 120
        Me.labDown1.Tag = "64"
        Me.labDown1.Text = "Down ↓"
        Me.labDown1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labDown1.UseMnemonic = False
        Me.labDown1.Visible = False
        '
        'labUp1
        '
        Me.labUp1.BackColor = System.Drawing.Color.Transparent
        Me.labUp1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.labUp1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUp1.ForeColor = System.Drawing.Color.White
        Me.labUp1.Location = New System.Drawing.Point(13, 74)
        Me.labUp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labUp1.Name = "labUp1"
        Me.labUp1.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labUp1.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labUp1.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labUp1.RoundedOpacity = 255
        Me.labUp1.RoundedRadius = 6
        Me.labUp1.Size = New System.Drawing.Size(88, 26)
        Me.labUp1.TabIndex = 119
        Me.labUp1.Tag = "65"
        Me.labUp1.Text = "Up ↑"
        Me.labUp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labUp1.UseMnemonic = False
        Me.labUp1.Visible = False
        '
        'pnlPedal2
        '
        Me.pnlPedal2.Controls.Add(Me.labUp2)
        Me.pnlPedal2.Controls.Add(Me.labDown2)
        Me.pnlPedal2.Controls.Add(Me.scrPedal2)
        Me.pnlPedal2.Controls.Add(Me.chkPedal2)
        Me.pnlPedal2.Controls.Add(Me.labPedal2A)
        Me.pnlPedal2.Controls.Add(Me.labPedal2B)
        Me.pnlPedal2.Location = New System.Drawing.Point(926, 0)
        Me.pnlPedal2.Name = "pnlPedal2"
        Me.pnlPedal2.Size = New System.Drawing.Size(100, 179)
        Me.pnlPedal2.TabIndex = 167
        '
        'labUp2
        '
        Me.labUp2.BackColor = System.Drawing.Color.Transparent
        Me.labUp2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.labUp2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUp2.ForeColor = System.Drawing.Color.White
        Me.labUp2.Location = New System.Drawing.Point(-1, 74)
        Me.labUp2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labUp2.Name = "labUp2"
        Me.labUp2.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labUp2.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labUp2.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labUp2.RoundedOpacity = 255
        Me.labUp2.RoundedRadius = 6
        Me.labUp2.Size = New System.Drawing.Size(88, 26)
        Me.labUp2.TabIndex = 121
        Me.labUp2.Tag = "67"
        Me.labUp2.Text = "Up ↑"
        Me.labUp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labUp2.UseMnemonic = False
        Me.labUp2.Visible = False
        '
        'labDown2
        '
        Me.labDown2.BackColor = System.Drawing.Color.Transparent
        Me.labDown2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.labDown2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDown2.ForeColor = System.Drawing.Color.White
        Me.labDown2.Location = New System.Drawing.Point(-1, 102)
        Me.labDown2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labDown2.Name = "labDown2"
        Me.labDown2.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labDown2.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labDown2.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labDown2.RoundedOpacity = 255
        Me.labDown2.RoundedRadius = 6
        Me.labDown2.Size = New System.Drawing.Size(88, 26)
        Me.labDown2.TabIndex = 122
        Me.labDown2.Tag = "66"
        Me.labDown2.Text = "Down ↓"
        Me.labDown2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labDown2.UseMnemonic = False
        Me.labDown2.Visible = False
        '
        'labUnderPedal
        '
        Me.labUnderPedal.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUnderPedal.ForeColor = System.Drawing.Color.Silver
        Me.labUnderPedal.Location = New System.Drawing.Point(530, 6)
        Me.labUnderPedal.Name = "labUnderPedal"
        Me.labUnderPedal.Size = New System.Drawing.Size(198, 50)
        Me.labUnderPedal.TabIndex = 168
        Me.labUnderPedal.Text = "The pedal would need to be in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the toe-down position to use this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "footswitch on an " &
    "actual MFC."
        Me.labUnderPedal.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labUnderPedal.Visible = False
        '
        'timFlash
        '
        Me.timFlash.Enabled = True
        Me.timFlash.Interval = 131
        '
        'labPageDown
        '
        Me.labPageDown.BackColor = System.Drawing.Color.Transparent
        Me.labPageDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPageDown.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPageDown.ForeColor = System.Drawing.Color.White
        Me.labPageDown.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageDown.ImageKey = "led-red(blk).png"
        Me.labPageDown.Location = New System.Drawing.Point(577, 28)
        Me.labPageDown.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPageDown.Name = "labPageDown"
        Me.labPageDown.Size = New System.Drawing.Size(20, 18)
        Me.labPageDown.TabIndex = 169
        Me.labPageDown.Text = "<"
        Me.labPageDown.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageDown.UseMnemonic = False
        '
        'labPageUp
        '
        Me.labPageUp.BackColor = System.Drawing.Color.Transparent
        Me.labPageUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labPageUp.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPageUp.ForeColor = System.Drawing.Color.White
        Me.labPageUp.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.labPageUp.ImageKey = "led-red(blk).png"
        Me.labPageUp.Location = New System.Drawing.Point(659, 28)
        Me.labPageUp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPageUp.Name = "labPageUp"
        Me.labPageUp.Size = New System.Drawing.Size(20, 18)
        Me.labPageUp.TabIndex = 170
        Me.labPageUp.Text = ">"
        Me.labPageUp.UseMnemonic = False
        '
        'labFsw06a
        '
        Me.labFsw06a.AutoEllipsis = True
        Me.labFsw06a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw06a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw06a.ForeColor = System.Drawing.Color.White
        Me.labFsw06a.Location = New System.Drawing.Point(601, 137)
        Me.labFsw06a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw06a.Name = "labFsw06a"
        Me.labFsw06a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw06a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw06a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw06a.RoundedOpacity = 255
        Me.labFsw06a.RoundedRadius = 6
        Me.labFsw06a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw06a.TabIndex = 112
        Me.labFsw06a.Tag = "9"
        Me.labFsw06a.Text = "6"
        Me.labFsw06a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw06a.UseMnemonic = False
        '
        'labFsw12a
        '
        Me.labFsw12a.AutoEllipsis = True
        Me.labFsw12a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw12a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw12a.ForeColor = System.Drawing.Color.White
        Me.labFsw12a.Location = New System.Drawing.Point(601, 74)
        Me.labFsw12a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw12a.Name = "labFsw12a"
        Me.labFsw12a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw12a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw12a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw12a.RoundedOpacity = 255
        Me.labFsw12a.RoundedRadius = 6
        Me.labFsw12a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw12a.TabIndex = 93
        Me.labFsw12a.Tag = ""
        Me.labFsw12a.Text = "Backtrack"
        Me.labFsw12a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw12a.UseMnemonic = False
        '
        'labFsw05a
        '
        Me.labFsw05a.AutoEllipsis = True
        Me.labFsw05a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw05a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw05a.ForeColor = System.Drawing.Color.White
        Me.labFsw05a.Location = New System.Drawing.Point(485, 137)
        Me.labFsw05a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw05a.Name = "labFsw05a"
        Me.labFsw05a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw05a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw05a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw05a.RoundedOpacity = 255
        Me.labFsw05a.RoundedRadius = 6
        Me.labFsw05a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw05a.TabIndex = 87
        Me.labFsw05a.Tag = "9"
        Me.labFsw05a.Text = "5"
        Me.labFsw05a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw05a.UseMnemonic = False
        '
        'labFsw04a
        '
        Me.labFsw04a.AutoEllipsis = True
        Me.labFsw04a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw04a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw04a.ForeColor = System.Drawing.Color.White
        Me.labFsw04a.Location = New System.Drawing.Point(369, 137)
        Me.labFsw04a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw04a.Name = "labFsw04a"
        Me.labFsw04a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw04a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw04a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw04a.RoundedOpacity = 255
        Me.labFsw04a.RoundedRadius = 6
        Me.labFsw04a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw04a.TabIndex = 86
        Me.labFsw04a.Tag = "8"
        Me.labFsw04a.Text = "4"
        Me.labFsw04a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw04a.UseMnemonic = False
        '
        'labFsw03a
        '
        Me.labFsw03a.AutoEllipsis = True
        Me.labFsw03a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw03a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw03a.ForeColor = System.Drawing.Color.White
        Me.labFsw03a.Location = New System.Drawing.Point(253, 137)
        Me.labFsw03a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw03a.Name = "labFsw03a"
        Me.labFsw03a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw03a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw03a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw03a.RoundedOpacity = 255
        Me.labFsw03a.RoundedRadius = 6
        Me.labFsw03a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw03a.TabIndex = 85
        Me.labFsw03a.Tag = "7"
        Me.labFsw03a.Text = "3"
        Me.labFsw03a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw03a.UseMnemonic = False
        '
        'labFsw02a
        '
        Me.labFsw02a.AutoEllipsis = True
        Me.labFsw02a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw02a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw02a.ForeColor = System.Drawing.Color.White
        Me.labFsw02a.Location = New System.Drawing.Point(137, 137)
        Me.labFsw02a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw02a.Name = "labFsw02a"
        Me.labFsw02a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw02a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw02a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw02a.RoundedOpacity = 255
        Me.labFsw02a.RoundedRadius = 6
        Me.labFsw02a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw02a.TabIndex = 84
        Me.labFsw02a.Tag = "6"
        Me.labFsw02a.Text = "2"
        Me.labFsw02a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw02a.UseMnemonic = False
        '
        'labFsw01a
        '
        Me.labFsw01a.AutoEllipsis = True
        Me.labFsw01a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw01a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw01a.ForeColor = System.Drawing.Color.White
        Me.labFsw01a.Location = New System.Drawing.Point(21, 137)
        Me.labFsw01a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw01a.Name = "labFsw01a"
        Me.labFsw01a.RoundedBackColor = System.Drawing.Color.Green
        Me.labFsw01a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw01a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw01a.RoundedOpacity = 255
        Me.labFsw01a.RoundedRadius = 6
        Me.labFsw01a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw01a.TabIndex = 83
        Me.labFsw01a.Tag = "5"
        Me.labFsw01a.Text = "1"
        Me.labFsw01a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw01a.UseMnemonic = False
        '
        'labFsw11a
        '
        Me.labFsw11a.AutoEllipsis = True
        Me.labFsw11a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw11a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw11a.ForeColor = System.Drawing.Color.White
        Me.labFsw11a.Location = New System.Drawing.Point(485, 74)
        Me.labFsw11a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw11a.Name = "labFsw11a"
        Me.labFsw11a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw11a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw11a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw11a.RoundedOpacity = 255
        Me.labFsw11a.RoundedRadius = 6
        Me.labFsw11a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw11a.TabIndex = 82
        Me.labFsw11a.Tag = "4"
        Me.labFsw11a.Text = "A5"
        Me.labFsw11a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw11a.UseMnemonic = False
        '
        'labFsw10a
        '
        Me.labFsw10a.AutoEllipsis = True
        Me.labFsw10a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw10a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw10a.ForeColor = System.Drawing.Color.White
        Me.labFsw10a.Location = New System.Drawing.Point(369, 74)
        Me.labFsw10a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw10a.Name = "labFsw10a"
        Me.labFsw10a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw10a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw10a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw10a.RoundedOpacity = 255
        Me.labFsw10a.RoundedRadius = 6
        Me.labFsw10a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw10a.TabIndex = 81
        Me.labFsw10a.Tag = "3"
        Me.labFsw10a.Text = "A4"
        Me.labFsw10a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw10a.UseMnemonic = False
        '
        'labFsw09a
        '
        Me.labFsw09a.AutoEllipsis = True
        Me.labFsw09a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw09a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw09a.ForeColor = System.Drawing.Color.White
        Me.labFsw09a.Location = New System.Drawing.Point(253, 74)
        Me.labFsw09a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw09a.Name = "labFsw09a"
        Me.labFsw09a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw09a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw09a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw09a.RoundedOpacity = 255
        Me.labFsw09a.RoundedRadius = 6
        Me.labFsw09a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw09a.TabIndex = 80
        Me.labFsw09a.Tag = "2"
        Me.labFsw09a.Text = "A3"
        Me.labFsw09a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw09a.UseMnemonic = False
        '
        'labFsw08a
        '
        Me.labFsw08a.AutoEllipsis = True
        Me.labFsw08a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw08a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw08a.ForeColor = System.Drawing.Color.White
        Me.labFsw08a.Location = New System.Drawing.Point(137, 74)
        Me.labFsw08a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw08a.Name = "labFsw08a"
        Me.labFsw08a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw08a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw08a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw08a.RoundedOpacity = 255
        Me.labFsw08a.RoundedRadius = 6
        Me.labFsw08a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw08a.TabIndex = 79
        Me.labFsw08a.Tag = "1"
        Me.labFsw08a.Text = "A2"
        Me.labFsw08a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw08a.UseMnemonic = False
        '
        'labFsw07a
        '
        Me.labFsw07a.AutoEllipsis = True
        Me.labFsw07a.BackColor = System.Drawing.Color.Transparent
        Me.labFsw07a.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw07a.ForeColor = System.Drawing.Color.White
        Me.labFsw07a.Location = New System.Drawing.Point(21, 74)
        Me.labFsw07a.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw07a.Name = "labFsw07a"
        Me.labFsw07a.RoundedBackColor = System.Drawing.Color.Maroon
        Me.labFsw07a.RoundedBorderColor = System.Drawing.Color.Beige
        Me.labFsw07a.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.Medium
        Me.labFsw07a.RoundedOpacity = 255
        Me.labFsw07a.RoundedRadius = 6
        Me.labFsw07a.Size = New System.Drawing.Size(110, 22)
        Me.labFsw07a.TabIndex = 78
        Me.labFsw07a.Tag = "0"
        Me.labFsw07a.Text = "A1"
        Me.labFsw07a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw07a.UseMnemonic = False
        '
        'labFsw06b
        '
        Me.labFsw06b.AutoEllipsis = True
        Me.labFsw06b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw06b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw06b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw06b.Location = New System.Drawing.Point(601, 158)
        Me.labFsw06b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw06b.Name = "labFsw06b"
        Me.labFsw06b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw06b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw06b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw06b.RoundedOpacity = 255
        Me.labFsw06b.RoundedRadius = 2
        Me.labFsw06b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw06b.TabIndex = 113
        Me.labFsw06b.Tag = "4"
        Me.labFsw06b.Text = "6"
        Me.labFsw06b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw06b.UseMnemonic = False
        '
        'labFsw12b
        '
        Me.labFsw12b.AutoEllipsis = True
        Me.labFsw12b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw12b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw12b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw12b.Location = New System.Drawing.Point(601, 95)
        Me.labFsw12b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw12b.Name = "labFsw12b"
        Me.labFsw12b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw12b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw12b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw12b.RoundedOpacity = 255
        Me.labFsw12b.RoundedRadius = 2
        Me.labFsw12b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw12b.TabIndex = 111
        Me.labFsw12b.Tag = "4"
        Me.labFsw12b.Text = "Bank Up"
        Me.labFsw12b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw12b.UseMnemonic = False
        '
        'labFsw11b
        '
        Me.labFsw11b.AutoEllipsis = True
        Me.labFsw11b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw11b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw11b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw11b.Location = New System.Drawing.Point(485, 95)
        Me.labFsw11b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw11b.Name = "labFsw11b"
        Me.labFsw11b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw11b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw11b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw11b.RoundedOpacity = 255
        Me.labFsw11b.RoundedRadius = 2
        Me.labFsw11b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw11b.TabIndex = 104
        Me.labFsw11b.Tag = "4"
        Me.labFsw11b.Text = "Patch Down"
        Me.labFsw11b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw11b.UseMnemonic = False
        '
        'labFsw10b
        '
        Me.labFsw10b.AutoEllipsis = True
        Me.labFsw10b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw10b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw10b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw10b.Location = New System.Drawing.Point(369, 95)
        Me.labFsw10b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw10b.Name = "labFsw10b"
        Me.labFsw10b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw10b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw10b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw10b.RoundedOpacity = 255
        Me.labFsw10b.RoundedRadius = 2
        Me.labFsw10b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw10b.TabIndex = 103
        Me.labFsw10b.Tag = "3"
        Me.labFsw10b.Text = "Page 2"
        Me.labFsw10b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw10b.UseMnemonic = False
        '
        'labFsw09b
        '
        Me.labFsw09b.AutoEllipsis = True
        Me.labFsw09b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw09b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw09b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw09b.Location = New System.Drawing.Point(253, 95)
        Me.labFsw09b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw09b.Name = "labFsw09b"
        Me.labFsw09b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw09b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw09b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw09b.RoundedOpacity = 255
        Me.labFsw09b.RoundedRadius = 2
        Me.labFsw09b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw09b.TabIndex = 102
        Me.labFsw09b.Tag = "2"
        Me.labFsw09b.Text = "a3"
        Me.labFsw09b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw09b.UseMnemonic = False
        '
        'labFsw08b
        '
        Me.labFsw08b.AutoEllipsis = True
        Me.labFsw08b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw08b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw08b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw08b.Location = New System.Drawing.Point(137, 95)
        Me.labFsw08b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw08b.Name = "labFsw08b"
        Me.labFsw08b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw08b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw08b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw08b.RoundedOpacity = 255
        Me.labFsw08b.RoundedRadius = 2
        Me.labFsw08b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw08b.TabIndex = 101
        Me.labFsw08b.Tag = "1"
        Me.labFsw08b.Text = "Bank Now"
        Me.labFsw08b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw08b.UseMnemonic = False
        '
        'labFsw07b
        '
        Me.labFsw07b.AutoEllipsis = True
        Me.labFsw07b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw07b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw07b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw07b.Location = New System.Drawing.Point(21, 95)
        Me.labFsw07b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw07b.Name = "labFsw07b"
        Me.labFsw07b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw07b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw07b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw07b.RoundedOpacity = 255
        Me.labFsw07b.RoundedRadius = 2
        Me.labFsw07b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw07b.TabIndex = 100
        Me.labFsw07b.Tag = "0"
        Me.labFsw07b.Text = "Bank +1"
        Me.labFsw07b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw07b.UseMnemonic = False
        '
        'labFsw05b
        '
        Me.labFsw05b.AutoEllipsis = True
        Me.labFsw05b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw05b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw05b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw05b.Location = New System.Drawing.Point(485, 158)
        Me.labFsw05b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw05b.Name = "labFsw05b"
        Me.labFsw05b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw05b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw05b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw05b.RoundedOpacity = 255
        Me.labFsw05b.RoundedRadius = 2
        Me.labFsw05b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw05b.TabIndex = 92
        Me.labFsw05b.Tag = "4"
        Me.labFsw05b.Text = "5"
        Me.labFsw05b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw05b.UseMnemonic = False
        '
        'labFsw04b
        '
        Me.labFsw04b.AutoEllipsis = True
        Me.labFsw04b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw04b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw04b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw04b.Location = New System.Drawing.Point(369, 158)
        Me.labFsw04b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw04b.Name = "labFsw04b"
        Me.labFsw04b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw04b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw04b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw04b.RoundedOpacity = 255
        Me.labFsw04b.RoundedRadius = 2
        Me.labFsw04b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw04b.TabIndex = 91
        Me.labFsw04b.Tag = "3"
        Me.labFsw04b.Text = "4"
        Me.labFsw04b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw04b.UseMnemonic = False
        '
        'labFsw03b
        '
        Me.labFsw03b.AutoEllipsis = True
        Me.labFsw03b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw03b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw03b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw03b.Location = New System.Drawing.Point(253, 158)
        Me.labFsw03b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw03b.Name = "labFsw03b"
        Me.labFsw03b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw03b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw03b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw03b.RoundedOpacity = 255
        Me.labFsw03b.RoundedRadius = 2
        Me.labFsw03b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw03b.TabIndex = 90
        Me.labFsw03b.Tag = "2"
        Me.labFsw03b.Text = "3"
        Me.labFsw03b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw03b.UseMnemonic = False
        '
        'labFsw02b
        '
        Me.labFsw02b.AutoEllipsis = True
        Me.labFsw02b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw02b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw02b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw02b.Location = New System.Drawing.Point(137, 158)
        Me.labFsw02b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw02b.Name = "labFsw02b"
        Me.labFsw02b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw02b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw02b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw02b.RoundedOpacity = 255
        Me.labFsw02b.RoundedRadius = 2
        Me.labFsw02b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw02b.TabIndex = 89
        Me.labFsw02b.Tag = "1"
        Me.labFsw02b.Text = "2"
        Me.labFsw02b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw02b.UseMnemonic = False
        '
        'labFsw01b
        '
        Me.labFsw01b.AutoEllipsis = True
        Me.labFsw01b.BackColor = System.Drawing.Color.Transparent
        Me.labFsw01b.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFsw01b.ForeColor = System.Drawing.Color.Beige
        Me.labFsw01b.Location = New System.Drawing.Point(21, 158)
        Me.labFsw01b.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labFsw01b.Name = "labFsw01b"
        Me.labFsw01b.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.labFsw01b.RoundedBorderColor = System.Drawing.Color.Black
        Me.labFsw01b.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.labFsw01b.RoundedOpacity = 255
        Me.labFsw01b.RoundedRadius = 2
        Me.labFsw01b.Size = New System.Drawing.Size(110, 22)
        Me.labFsw01b.TabIndex = 88
        Me.labFsw01b.Tag = "0"
        Me.labFsw01b.Text = "1"
        Me.labFsw01b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labFsw01b.UseMnemonic = False
        '
        'frmEmulator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1285, 183)
        Me.Controls.Add(Me.labUnderPedal)
        Me.Controls.Add(Me.labPage)
        Me.Controls.Add(Me.pnlPedal2)
        Me.Controls.Add(Me.pnlPedal1)
        Me.Controls.Add(Me.pnlPedal0)
        Me.Controls.Add(Me.labLcdPage)
        Me.Controls.Add(Me.rtbMidi)
        Me.Controls.Add(Me.labFsw06a)
        Me.Controls.Add(Me.labLcd2)
        Me.Controls.Add(Me.labLcd1)
        Me.Controls.Add(Me.labFsw12a)
        Me.Controls.Add(Me.labFsw05a)
        Me.Controls.Add(Me.labFsw04a)
        Me.Controls.Add(Me.labFsw03a)
        Me.Controls.Add(Me.labFsw02a)
        Me.Controls.Add(Me.labFsw01a)
        Me.Controls.Add(Me.labFsw11a)
        Me.Controls.Add(Me.labFsw10a)
        Me.Controls.Add(Me.labFsw09a)
        Me.Controls.Add(Me.labFsw08a)
        Me.Controls.Add(Me.labFsw07a)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbMidiOutDevices)
        Me.Controls.Add(Me.labFsw06b)
        Me.Controls.Add(Me.labFsw12b)
        Me.Controls.Add(Me.labFsw11b)
        Me.Controls.Add(Me.labFsw10b)
        Me.Controls.Add(Me.labFsw09b)
        Me.Controls.Add(Me.labFsw08b)
        Me.Controls.Add(Me.labFsw07b)
        Me.Controls.Add(Me.labFsw05b)
        Me.Controls.Add(Me.labFsw04b)
        Me.Controls.Add(Me.labFsw03b)
        Me.Controls.Add(Me.labFsw02b)
        Me.Controls.Add(Me.labFsw01b)
        Me.Controls.Add(Me.labArrowDown)
        Me.Controls.Add(Me.labArrowUp)
        Me.Controls.Add(Me.labLed12)
        Me.Controls.Add(Me.labLed11)
        Me.Controls.Add(Me.labLed10)
        Me.Controls.Add(Me.labLed09)
        Me.Controls.Add(Me.labLed08)
        Me.Controls.Add(Me.labLed07)
        Me.Controls.Add(Me.labLed06)
        Me.Controls.Add(Me.labLed05)
        Me.Controls.Add(Me.labLed04)
        Me.Controls.Add(Me.labLed03)
        Me.Controls.Add(Me.labLed02)
        Me.Controls.Add(Me.labLed01)
        Me.Controls.Add(Me.labPageUp)
        Me.Controls.Add(Me.labPageDown)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1250, 222)
        Me.Name = "frmEmulator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MFC Emulator"
        Me.mnuRtb.ResumeLayout(False)
        Me.pnlPedal0.ResumeLayout(False)
        Me.pnlPedal0.PerformLayout()
        Me.pnlPedal1.ResumeLayout(False)
        Me.pnlPedal1.PerformLayout()
        Me.pnlPedal2.ResumeLayout(False)
        Me.pnlPedal2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
