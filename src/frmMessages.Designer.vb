Partial Class frmMessages
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessages))
        Me.tabMsg = New System.Windows.Forms.TabControl()
        Me.tabMIDI = New System.Windows.Forms.TabPage()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.tabMsgMIDI = New System.Windows.Forms.TabControl()
        Me.tabMidiCC = New System.Windows.Forms.TabPage()
        Me.labCcNumber6 = New System.Windows.Forms.Label()
        Me.labCcInfo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.spnCcChannel = New System.Windows.Forms.NumericUpDown()
        Me.spnCcValue = New System.Windows.Forms.NumericUpDown()
        Me.spnCcNumber = New System.Windows.Forms.NumericUpDown()
        Me.labPatchCustomChannel = New System.Windows.Forms.Label()
        Me.tabMidiPC = New System.Windows.Forms.TabPage()
        Me.labPcInfo = New System.Windows.Forms.Label()
        Me.chkPcMSB = New System.Windows.Forms.CheckBox()
        Me.spnPcLSB = New System.Windows.Forms.NumericUpDown()
        Me.chkPcLSB = New System.Windows.Forms.CheckBox()
        Me.spnPcMSB = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.spnPcChannel = New System.Windows.Forms.NumericUpDown()
        Me.spnPcNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabMidiRPN = New System.Windows.Forms.TabPage()
        Me.labRpnInfo = New System.Windows.Forms.Label()
        Me.optNull = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.spnRpnChannel = New System.Windows.Forms.NumericUpDown()
        Me.spnRpnLsbData = New System.Windows.Forms.NumericUpDown()
        Me.chkRpnLsbData = New System.Windows.Forms.CheckBox()
        Me.labRpnMsbData = New System.Windows.Forms.Label()
        Me.spnRpnMsbData = New System.Windows.Forms.NumericUpDown()
        Me.labRpnLsb = New System.Windows.Forms.Label()
        Me.spnRpnLsb = New System.Windows.Forms.NumericUpDown()
        Me.labRpnMsb = New System.Windows.Forms.Label()
        Me.optAdjustment = New System.Windows.Forms.RadioButton()
        Me.chkNullRPN = New System.Windows.Forms.CheckBox()
        Me.optRPN = New System.Windows.Forms.RadioButton()
        Me.optNRPN = New System.Windows.Forms.RadioButton()
        Me.chkRpnRunStatus = New System.Windows.Forms.CheckBox()
        Me.spnRpnMsb = New System.Windows.Forms.NumericUpDown()
        Me.tabMidiSysEx = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.pnlMidiSysEx = New System.Windows.Forms.Panel()
        Me.butChecksum = New System.Windows.Forms.Button()
        Me.butHex = New System.Windows.Forms.Button()
        Me.labHex = New System.Windows.Forms.Label()
        Me.spnSysExDec = New System.Windows.Forms.NumericUpDown()
        Me.labSysExFormat = New System.Windows.Forms.Label()
        Me.labSysExCharError = New System.Windows.Forms.Label()
        Me.labConvert = New System.Windows.Forms.Label()
        Me.labSysExInfo = New System.Windows.Forms.Label()
        Me.txtSysEx = New System.Windows.Forms.TextBox()
        Me.tabMidiOther = New System.Windows.Forms.TabPage()
        Me.labOtherBend = New System.Windows.Forms.Label()
        Me.labKeyDesc = New System.Windows.Forms.Label()
        Me.labOther3 = New System.Windows.Forms.Label()
        Me.labOther2 = New System.Windows.Forms.Label()
        Me.spnOther1 = New System.Windows.Forms.NumericUpDown()
        Me.spnOther3 = New System.Windows.Forms.NumericUpDown()
        Me.spnOther2 = New System.Windows.Forms.NumericUpDown()
        Me.labOther1 = New System.Windows.Forms.Label()
        Me.optMidiOtherSongStop = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherSongContinue = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherSongSelect = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherSongStart = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherSongPosition = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherNoteOff = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherPitchBend = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherNoteOn = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherChanPressure = New System.Windows.Forms.RadioButton()
        Me.optMidiOtherPolyPressure = New System.Windows.Forms.RadioButton()
        Me.tabMFC = New System.Windows.Forms.TabPage()
        Me.butOk2 = New System.Windows.Forms.Button()
        Me.butCancel2 = New System.Windows.Forms.Button()
        Me.tabMsgMFC = New System.Windows.Forms.TabControl()
        Me.tabMfcPatch = New System.Windows.Forms.TabPage()
        Me.optMfcPatchReset = New System.Windows.Forms.RadioButton()
        Me.optMfcBankPrev = New System.Windows.Forms.RadioButton()
        Me.optMfcPatchBack = New System.Windows.Forms.RadioButton()
        Me.optMfcPatchDown = New System.Windows.Forms.RadioButton()
        Me.optMfcPatchUp = New System.Windows.Forms.RadioButton()
        Me.optMfcBankNow = New System.Windows.Forms.RadioButton()
        Me.optMfcBankDown = New System.Windows.Forms.RadioButton()
        Me.optMfcBankUp = New System.Windows.Forms.RadioButton()
        Me.cmbMfcPatch = New System.Windows.Forms.ComboBox()
        Me.cmbMfcBank = New System.Windows.Forms.ComboBox()
        Me.chkMfcPatchSendMsg = New System.Windows.Forms.CheckBox()
        Me.optMfcPatchNumber = New System.Windows.Forms.RadioButton()
        Me.optMfcBankIndex = New System.Windows.Forms.RadioButton()
        Me.tabMfcEffectStepper = New System.Windows.Forms.TabPage()
        Me.optMfcStepperDown = New System.Windows.Forms.RadioButton()
        Me.optMfcStepperUp = New System.Windows.Forms.RadioButton()
        Me.optMfcStepperMin = New System.Windows.Forms.RadioButton()
        Me.chkMfcEffectSendMsg = New System.Windows.Forms.CheckBox()
        Me.optMfcEffectOn = New System.Windows.Forms.RadioButton()
        Me.chkMfcStepperSendMsg = New System.Windows.Forms.CheckBox()
        Me.labMfcEffectName = New RoundedLabel()
        Me.optMfcEffectOff = New System.Windows.Forms.RadioButton()
        Me.optMfcStepperStart = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labMfcStepperName = New RoundedLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optMfcStepperMax = New System.Windows.Forms.RadioButton()
        Me.tabMfcPedal = New System.Windows.Forms.TabPage()
        Me.labPedalInfo = New System.Windows.Forms.Label()
        Me.optMfcPedalHeelValue = New System.Windows.Forms.RadioButton()
        Me.optMfcPedalToeValue = New System.Windows.Forms.RadioButton()
        Me.optMfcPedalResetValue = New System.Windows.Forms.RadioButton()
        Me.cmbPedalNumber = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labMfcPedalName = New RoundedLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.optMfcPedalB = New System.Windows.Forms.RadioButton()
        Me.optMfcPedalA = New System.Windows.Forms.RadioButton()
        Me.tabMfcPage = New System.Windows.Forms.TabPage()
        Me.optRelays = New System.Windows.Forms.RadioButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lstRelay4 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lstRelay3 = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lstRelay2 = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lstRelay1 = New System.Windows.Forms.ComboBox()
        Me.optPause = New System.Windows.Forms.RadioButton()
        Me.labPauseInfo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.spnPause = New System.Windows.Forms.NumericUpDown()
        Me.optMfcStartup = New System.Windows.Forms.RadioButton()
        Me.spnPage = New System.Windows.Forms.NumericUpDown()
        Me.optMfcPagePrev = New System.Windows.Forms.RadioButton()
        Me.optMfcPageDown = New System.Windows.Forms.RadioButton()
        Me.optMfcPageUp = New System.Windows.Forms.RadioButton()
        Me.optMfcPage = New System.Windows.Forms.RadioButton()
        Me.tabMfcAxeFX = New System.Windows.Forms.TabPage()
        Me.optMfcAxeFxLooper = New System.Windows.Forms.RadioButton()
        Me.spnAxeFxTempo = New System.Windows.Forms.NumericUpDown()
        Me.optMfcAxeFxTempoSet = New System.Windows.Forms.RadioButton()
        Me.optMfcAxeFxTempoGet = New System.Windows.Forms.RadioButton()
        Me.optMfcAxeFxScene = New System.Windows.Forms.RadioButton()
        Me.optMfcAxeFxPatch = New System.Windows.Forms.RadioButton()
        Me.optMfcAxeFxBlock = New System.Windows.Forms.RadioButton()
        Me.labMsgSpace = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabMsg.SuspendLayout()
        Me.tabMIDI.SuspendLayout()
        Me.tabMsgMIDI.SuspendLayout()
        Me.tabMidiCC.SuspendLayout()
        CType(Me.spnCcChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnCcValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnCcNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMidiPC.SuspendLayout()
        CType(Me.spnPcLSB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnPcMSB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnPcChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnPcNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMidiRPN.SuspendLayout()
        CType(Me.spnRpnChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnRpnLsbData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnRpnMsbData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnRpnLsb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnRpnMsb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMidiSysEx.SuspendLayout()
        Me.pnlMidiSysEx.SuspendLayout()
        CType(Me.spnSysExDec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMidiOther.SuspendLayout()
        CType(Me.spnOther1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnOther3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnOther2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMFC.SuspendLayout()
        Me.tabMsgMFC.SuspendLayout()
        Me.tabMfcPatch.SuspendLayout()
        Me.tabMfcEffectStepper.SuspendLayout()
        Me.tabMfcPedal.SuspendLayout()
        Me.tabMfcPage.SuspendLayout()
        CType(Me.spnPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMfcAxeFX.SuspendLayout()
        CType(Me.spnAxeFxTempo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMsg
        '
        Me.tabMsg.Controls.Add(Me.tabMIDI)
        Me.tabMsg.Controls.Add(Me.tabMFC)
        Me.tabMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabMsg.Location = New System.Drawing.Point(0, 23)
        Me.tabMsg.Name = "tabMsg"
        Me.tabMsg.SelectedIndex = 0
        Me.tabMsg.Size = New System.Drawing.Size(745, 462)
        Me.tabMsg.TabIndex = 0
        '
        'tabMIDI
        '
        Me.tabMIDI.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tabMIDI.Controls.Add(Me.butOk)
        Me.tabMIDI.Controls.Add(Me.butCancel)
        Me.tabMIDI.Controls.Add(Me.tabMsgMIDI)
        Me.tabMIDI.Location = New System.Drawing.Point(4, 27)
        Me.tabMIDI.Name = "tabMIDI"
        Me.tabMIDI.Size = New System.Drawing.Size(737, 431)
        Me.tabMIDI.TabIndex = 3
        Me.tabMIDI.Text = " MIDI Messages "
        '
        'butOk
        '
        Me.butOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOk.ForeColor = System.Drawing.Color.Black
        Me.butOk.Location = New System.Drawing.Point(615, 52)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(100, 31)
        Me.butOk.TabIndex = 1
        Me.butOk.Text = "(ok)"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(615, 89)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 2
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'tabMsgMIDI
        '
        Me.tabMsgMIDI.Controls.Add(Me.tabMidiCC)
        Me.tabMsgMIDI.Controls.Add(Me.tabMidiPC)
        Me.tabMsgMIDI.Controls.Add(Me.tabMidiRPN)
        Me.tabMsgMIDI.Controls.Add(Me.tabMidiSysEx)
        Me.tabMsgMIDI.Controls.Add(Me.tabMidiOther)
        Me.tabMsgMIDI.Location = New System.Drawing.Point(26, 25)
        Me.tabMsgMIDI.Name = "tabMsgMIDI"
        Me.tabMsgMIDI.SelectedIndex = 0
        Me.tabMsgMIDI.Size = New System.Drawing.Size(568, 390)
        Me.tabMsgMIDI.TabIndex = 0
        '
        'tabMidiCC
        '
        Me.tabMidiCC.Controls.Add(Me.labCcNumber6)
        Me.tabMidiCC.Controls.Add(Me.labCcInfo)
        Me.tabMidiCC.Controls.Add(Me.Label8)
        Me.tabMidiCC.Controls.Add(Me.Label5)
        Me.tabMidiCC.Controls.Add(Me.Label4)
        Me.tabMidiCC.Controls.Add(Me.spnCcChannel)
        Me.tabMidiCC.Controls.Add(Me.spnCcValue)
        Me.tabMidiCC.Controls.Add(Me.spnCcNumber)
        Me.tabMidiCC.Controls.Add(Me.labPatchCustomChannel)
        Me.tabMidiCC.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiCC.Name = "tabMidiCC"
        Me.tabMidiCC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMidiCC.Size = New System.Drawing.Size(560, 359)
        Me.tabMidiCC.TabIndex = 0
        Me.tabMidiCC.Text = " CC "
        Me.tabMidiCC.UseVisualStyleBackColor = True
        '
        'labCcNumber6
        '
        Me.labCcNumber6.AutoSize = True
        Me.labCcNumber6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCcNumber6.Location = New System.Drawing.Point(271, 85)
        Me.labCcNumber6.Name = "labCcNumber6"
        Me.labCcNumber6.Size = New System.Drawing.Size(184, 60)
        Me.labCcNumber6.TabIndex = 7
        Me.labCcNumber6.Text = "CC Number 6 can also be used" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for (N)RPN adjustments.  Use the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(N)RPN tab for full contro" &
    "l of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "these messages."
        Me.ToolTip.SetToolTip(Me.labCcNumber6, "These CC numbers are used by (N)RPN messages.")
        '
        'labCcInfo
        '
        Me.labCcInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCcInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labCcInfo.Location = New System.Drawing.Point(26, 183)
        Me.labCcInfo.Name = "labCcInfo"
        Me.labCcInfo.Size = New System.Drawing.Size(495, 165)
        Me.labCcInfo.TabIndex = 8
        Me.labCcInfo.Text = resources.GetString("labCcInfo.Text")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(131, 23)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Control Change"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(129, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 18)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Value"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(129, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Number"
        '
        'spnCcChannel
        '
        Me.spnCcChannel.Location = New System.Drawing.Point(194, 53)
        Me.spnCcChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnCcChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnCcChannel.Name = "spnCcChannel"
        Me.spnCcChannel.Size = New System.Drawing.Size(54, 26)
        Me.spnCcChannel.TabIndex = 2
        Me.spnCcChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'spnCcValue
        '
        Me.spnCcValue.Location = New System.Drawing.Point(194, 117)
        Me.spnCcValue.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnCcValue.Name = "spnCcValue"
        Me.spnCcValue.Size = New System.Drawing.Size(54, 26)
        Me.spnCcValue.TabIndex = 6
        Me.spnCcValue.Value = New Decimal(New Integer() {127, 0, 0, 0})
        '
        'spnCcNumber
        '
        Me.spnCcNumber.Location = New System.Drawing.Point(194, 85)
        Me.spnCcNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnCcNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnCcNumber.Name = "spnCcNumber"
        Me.spnCcNumber.Size = New System.Drawing.Size(54, 26)
        Me.spnCcNumber.TabIndex = 4
        Me.spnCcNumber.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'labPatchCustomChannel
        '
        Me.labPatchCustomChannel.AutoSize = True
        Me.labPatchCustomChannel.Location = New System.Drawing.Point(129, 55)
        Me.labPatchCustomChannel.Name = "labPatchCustomChannel"
        Me.labPatchCustomChannel.Size = New System.Drawing.Size(59, 18)
        Me.labPatchCustomChannel.TabIndex = 1
        Me.labPatchCustomChannel.Text = "Channel"
        '
        'tabMidiPC
        '
        Me.tabMidiPC.Controls.Add(Me.labPcInfo)
        Me.tabMidiPC.Controls.Add(Me.chkPcMSB)
        Me.tabMidiPC.Controls.Add(Me.spnPcLSB)
        Me.tabMidiPC.Controls.Add(Me.chkPcLSB)
        Me.tabMidiPC.Controls.Add(Me.spnPcMSB)
        Me.tabMidiPC.Controls.Add(Me.Label14)
        Me.tabMidiPC.Controls.Add(Me.Label6)
        Me.tabMidiPC.Controls.Add(Me.spnPcChannel)
        Me.tabMidiPC.Controls.Add(Me.spnPcNumber)
        Me.tabMidiPC.Controls.Add(Me.Label7)
        Me.tabMidiPC.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiPC.Name = "tabMidiPC"
        Me.tabMidiPC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMidiPC.Size = New System.Drawing.Size(560, 359)
        Me.tabMidiPC.TabIndex = 1
        Me.tabMidiPC.Text = " PC "
        Me.tabMidiPC.UseVisualStyleBackColor = True
        '
        'labPcInfo
        '
        Me.labPcInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPcInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labPcInfo.Location = New System.Drawing.Point(23, 207)
        Me.labPcInfo.Name = "labPcInfo"
        Me.labPcInfo.Size = New System.Drawing.Size(505, 136)
        Me.labPcInfo.TabIndex = 8
        Me.labPcInfo.Text = resources.GetString("labPcInfo.Text")
        '
        'chkPcMSB
        '
        Me.chkPcMSB.AutoSize = True
        Me.chkPcMSB.ForeColor = System.Drawing.Color.Black
        Me.chkPcMSB.Location = New System.Drawing.Point(111, 93)
        Me.chkPcMSB.Name = "chkPcMSB"
        Me.chkPcMSB.Size = New System.Drawing.Size(119, 22)
        Me.chkPcMSB.TabIndex = 3
        Me.chkPcMSB.Text = "MIDI Bank MSB"
        Me.chkPcMSB.UseVisualStyleBackColor = True
        '
        'spnPcLSB
        '
        Me.spnPcLSB.Enabled = False
        Me.spnPcLSB.ForeColor = System.Drawing.Color.Black
        Me.spnPcLSB.Location = New System.Drawing.Point(236, 124)
        Me.spnPcLSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPcLSB.Name = "spnPcLSB"
        Me.spnPcLSB.Size = New System.Drawing.Size(54, 26)
        Me.spnPcLSB.TabIndex = 5
        '
        'chkPcLSB
        '
        Me.chkPcLSB.AutoSize = True
        Me.chkPcLSB.ForeColor = System.Drawing.Color.Black
        Me.chkPcLSB.Location = New System.Drawing.Point(117, 125)
        Me.chkPcLSB.Name = "chkPcLSB"
        Me.chkPcLSB.Size = New System.Drawing.Size(113, 22)
        Me.chkPcLSB.TabIndex = 4
        Me.chkPcLSB.Text = "MIDI Bank LSB"
        Me.chkPcLSB.UseVisualStyleBackColor = True
        '
        'spnPcMSB
        '
        Me.spnPcMSB.Enabled = False
        Me.spnPcMSB.ForeColor = System.Drawing.Color.Black
        Me.spnPcMSB.Location = New System.Drawing.Point(236, 92)
        Me.spnPcMSB.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPcMSB.Name = "spnPcMSB"
        Me.spnPcMSB.Size = New System.Drawing.Size(54, 26)
        Me.spnPcMSB.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(22, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(139, 23)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Program Change"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(149, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 18)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "PC Number"
        '
        'spnPcChannel
        '
        Me.spnPcChannel.Location = New System.Drawing.Point(236, 60)
        Me.spnPcChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnPcChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPcChannel.Name = "spnPcChannel"
        Me.spnPcChannel.Size = New System.Drawing.Size(54, 26)
        Me.spnPcChannel.TabIndex = 2
        Me.spnPcChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'spnPcNumber
        '
        Me.spnPcNumber.Location = New System.Drawing.Point(236, 156)
        Me.spnPcNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnPcNumber.Name = "spnPcNumber"
        Me.spnPcNumber.Size = New System.Drawing.Size(54, 26)
        Me.spnPcNumber.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(171, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 18)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Channel"
        '
        'tabMidiRPN
        '
        Me.tabMidiRPN.Controls.Add(Me.labRpnInfo)
        Me.tabMidiRPN.Controls.Add(Me.optNull)
        Me.tabMidiRPN.Controls.Add(Me.Label16)
        Me.tabMidiRPN.Controls.Add(Me.Label13)
        Me.tabMidiRPN.Controls.Add(Me.spnRpnChannel)
        Me.tabMidiRPN.Controls.Add(Me.spnRpnLsbData)
        Me.tabMidiRPN.Controls.Add(Me.chkRpnLsbData)
        Me.tabMidiRPN.Controls.Add(Me.labRpnMsbData)
        Me.tabMidiRPN.Controls.Add(Me.spnRpnMsbData)
        Me.tabMidiRPN.Controls.Add(Me.labRpnLsb)
        Me.tabMidiRPN.Controls.Add(Me.spnRpnLsb)
        Me.tabMidiRPN.Controls.Add(Me.labRpnMsb)
        Me.tabMidiRPN.Controls.Add(Me.optAdjustment)
        Me.tabMidiRPN.Controls.Add(Me.chkNullRPN)
        Me.tabMidiRPN.Controls.Add(Me.optRPN)
        Me.tabMidiRPN.Controls.Add(Me.optNRPN)
        Me.tabMidiRPN.Controls.Add(Me.chkRpnRunStatus)
        Me.tabMidiRPN.Controls.Add(Me.spnRpnMsb)
        Me.tabMidiRPN.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiRPN.Name = "tabMidiRPN"
        Me.tabMidiRPN.Size = New System.Drawing.Size(560, 359)
        Me.tabMidiRPN.TabIndex = 4
        Me.tabMidiRPN.Text = "(N)RPN"
        Me.tabMidiRPN.UseVisualStyleBackColor = True
        '
        'labRpnInfo
        '
        Me.labRpnInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labRpnInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labRpnInfo.Location = New System.Drawing.Point(34, 246)
        Me.labRpnInfo.Name = "labRpnInfo"
        Me.labRpnInfo.Size = New System.Drawing.Size(420, 94)
        Me.labRpnInfo.TabIndex = 17
        Me.labRpnInfo.Text = "NRPN messages allow you to control a very large number of parameters in very fine" &
    " detail." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Check your equipment's documentation to find out if these can b" &
    "e used."
        '
        'optNull
        '
        Me.optNull.AutoSize = True
        Me.optNull.ForeColor = System.Drawing.Color.Black
        Me.optNull.Location = New System.Drawing.Point(83, 160)
        Me.optNull.Name = "optNull"
        Me.optNull.Size = New System.Drawing.Size(118, 22)
        Me.optNull.TabIndex = 5
        Me.optNull.Text = "Send Null Only"
        Me.optNull.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(22, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(313, 23)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "(Non-)Registered Parameter Numbers"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(234, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 18)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "MIDI Channel"
        '
        'spnRpnChannel
        '
        Me.spnRpnChannel.ForeColor = System.Drawing.Color.Black
        Me.spnRpnChannel.Location = New System.Drawing.Point(331, 61)
        Me.spnRpnChannel.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnRpnChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnRpnChannel.Name = "spnRpnChannel"
        Me.spnRpnChannel.Size = New System.Drawing.Size(54, 26)
        Me.spnRpnChannel.TabIndex = 8
        Me.spnRpnChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'spnRpnLsbData
        '
        Me.spnRpnLsbData.ForeColor = System.Drawing.Color.Black
        Me.spnRpnLsbData.Location = New System.Drawing.Point(331, 160)
        Me.spnRpnLsbData.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnRpnLsbData.Name = "spnRpnLsbData"
        Me.spnRpnLsbData.Size = New System.Drawing.Size(54, 26)
        Me.spnRpnLsbData.TabIndex = 16
        '
        'chkRpnLsbData
        '
        Me.chkRpnLsbData.AutoSize = True
        Me.chkRpnLsbData.Checked = True
        Me.chkRpnLsbData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRpnLsbData.ForeColor = System.Drawing.Color.Black
        Me.chkRpnLsbData.Location = New System.Drawing.Point(246, 161)
        Me.chkRpnLsbData.Name = "chkRpnLsbData"
        Me.chkRpnLsbData.Size = New System.Drawing.Size(79, 22)
        Me.chkRpnLsbData.TabIndex = 15
        Me.chkRpnLsbData.Text = "Data LSB"
        Me.chkRpnLsbData.UseVisualStyleBackColor = True
        '
        'labRpnMsbData
        '
        Me.labRpnMsbData.AutoSize = True
        Me.labRpnMsbData.ForeColor = System.Drawing.Color.Black
        Me.labRpnMsbData.Location = New System.Drawing.Point(259, 137)
        Me.labRpnMsbData.Name = "labRpnMsbData"
        Me.labRpnMsbData.Size = New System.Drawing.Size(66, 18)
        Me.labRpnMsbData.TabIndex = 13
        Me.labRpnMsbData.Text = "Data MSB"
        '
        'spnRpnMsbData
        '
        Me.spnRpnMsbData.ForeColor = System.Drawing.Color.Black
        Me.spnRpnMsbData.Location = New System.Drawing.Point(331, 135)
        Me.spnRpnMsbData.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnRpnMsbData.Name = "spnRpnMsbData"
        Me.spnRpnMsbData.Size = New System.Drawing.Size(54, 26)
        Me.spnRpnMsbData.TabIndex = 14
        '
        'labRpnLsb
        '
        Me.labRpnLsb.ForeColor = System.Drawing.Color.Black
        Me.labRpnLsb.Location = New System.Drawing.Point(234, 113)
        Me.labRpnLsb.Name = "labRpnLsb"
        Me.labRpnLsb.Size = New System.Drawing.Size(91, 17)
        Me.labRpnLsb.TabIndex = 11
        Me.labRpnLsb.Text = "NRPN LSB"
        Me.labRpnLsb.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'spnRpnLsb
        '
        Me.spnRpnLsb.ForeColor = System.Drawing.Color.Black
        Me.spnRpnLsb.Location = New System.Drawing.Point(331, 110)
        Me.spnRpnLsb.Maximum = New Decimal(New Integer() {126, 0, 0, 0})
        Me.spnRpnLsb.Name = "spnRpnLsb"
        Me.spnRpnLsb.Size = New System.Drawing.Size(54, 26)
        Me.spnRpnLsb.TabIndex = 12
        '
        'labRpnMsb
        '
        Me.labRpnMsb.ForeColor = System.Drawing.Color.Black
        Me.labRpnMsb.Location = New System.Drawing.Point(231, 87)
        Me.labRpnMsb.Name = "labRpnMsb"
        Me.labRpnMsb.Size = New System.Drawing.Size(94, 17)
        Me.labRpnMsb.TabIndex = 9
        Me.labRpnMsb.Text = "NRPN MSB"
        Me.labRpnMsb.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optAdjustment
        '
        Me.optAdjustment.AutoSize = True
        Me.optAdjustment.ForeColor = System.Drawing.Color.Black
        Me.optAdjustment.Location = New System.Drawing.Point(83, 111)
        Me.optAdjustment.Name = "optAdjustment"
        Me.optAdjustment.Size = New System.Drawing.Size(103, 22)
        Me.optAdjustment.TabIndex = 3
        Me.optAdjustment.Text = "Data Change"
        Me.optAdjustment.UseVisualStyleBackColor = True
        '
        'chkNullRPN
        '
        Me.chkNullRPN.AutoSize = True
        Me.chkNullRPN.ForeColor = System.Drawing.Color.Black
        Me.chkNullRPN.Location = New System.Drawing.Point(83, 136)
        Me.chkNullRPN.Name = "chkNullRPN"
        Me.chkNullRPN.Size = New System.Drawing.Size(117, 22)
        Me.chkNullRPN.TabIndex = 4
        Me.chkNullRPN.Text = "Also Send Null"
        Me.chkNullRPN.UseVisualStyleBackColor = True
        '
        'optRPN
        '
        Me.optRPN.AutoSize = True
        Me.optRPN.ForeColor = System.Drawing.Color.Black
        Me.optRPN.Location = New System.Drawing.Point(83, 85)
        Me.optRPN.Name = "optRPN"
        Me.optRPN.Size = New System.Drawing.Size(52, 22)
        Me.optRPN.TabIndex = 2
        Me.optRPN.Text = "RPN"
        Me.optRPN.UseVisualStyleBackColor = True
        '
        'optNRPN
        '
        Me.optNRPN.AutoSize = True
        Me.optNRPN.Checked = True
        Me.optNRPN.ForeColor = System.Drawing.Color.Black
        Me.optNRPN.Location = New System.Drawing.Point(83, 61)
        Me.optNRPN.Name = "optNRPN"
        Me.optNRPN.Size = New System.Drawing.Size(62, 22)
        Me.optNRPN.TabIndex = 1
        Me.optNRPN.TabStop = True
        Me.optNRPN.Text = "NRPN"
        Me.optNRPN.UseVisualStyleBackColor = True
        '
        'chkRpnRunStatus
        '
        Me.chkRpnRunStatus.AutoSize = True
        Me.chkRpnRunStatus.ForeColor = System.Drawing.Color.DarkGray
        Me.chkRpnRunStatus.Location = New System.Drawing.Point(83, 188)
        Me.chkRpnRunStatus.Name = "chkRpnRunStatus"
        Me.chkRpnRunStatus.Size = New System.Drawing.Size(145, 22)
        Me.chkRpnRunStatus.TabIndex = 6
        Me.chkRpnRunStatus.Text = "Use Running Status"
        Me.chkRpnRunStatus.UseVisualStyleBackColor = True
        Me.chkRpnRunStatus.Visible = False
        '
        'spnRpnMsb
        '
        Me.spnRpnMsb.ForeColor = System.Drawing.Color.Black
        Me.spnRpnMsb.Location = New System.Drawing.Point(331, 85)
        Me.spnRpnMsb.Maximum = New Decimal(New Integer() {126, 0, 0, 0})
        Me.spnRpnMsb.Name = "spnRpnMsb"
        Me.spnRpnMsb.Size = New System.Drawing.Size(54, 26)
        Me.spnRpnMsb.TabIndex = 10
        '
        'tabMidiSysEx
        '
        Me.tabMidiSysEx.Controls.Add(Me.Label17)
        Me.tabMidiSysEx.Controls.Add(Me.pnlMidiSysEx)
        Me.tabMidiSysEx.Controls.Add(Me.labSysExFormat)
        Me.tabMidiSysEx.Controls.Add(Me.labSysExCharError)
        Me.tabMidiSysEx.Controls.Add(Me.labConvert)
        Me.tabMidiSysEx.Controls.Add(Me.labSysExInfo)
        Me.tabMidiSysEx.Controls.Add(Me.txtSysEx)
        Me.tabMidiSysEx.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiSysEx.Name = "tabMidiSysEx"
        Me.tabMidiSysEx.Size = New System.Drawing.Size(560, 359)
        Me.tabMidiSysEx.TabIndex = 2
        Me.tabMidiSysEx.Text = " SysEx "
        Me.tabMidiSysEx.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(22, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(220, 23)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "System Exclusive Message"
        '
        'pnlMidiSysEx
        '
        Me.pnlMidiSysEx.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pnlMidiSysEx.Controls.Add(Me.butChecksum)
        Me.pnlMidiSysEx.Controls.Add(Me.butHex)
        Me.pnlMidiSysEx.Controls.Add(Me.labHex)
        Me.pnlMidiSysEx.Controls.Add(Me.spnSysExDec)
        Me.pnlMidiSysEx.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMidiSysEx.Location = New System.Drawing.Point(0, 267)
        Me.pnlMidiSysEx.Name = "pnlMidiSysEx"
        Me.pnlMidiSysEx.Size = New System.Drawing.Size(560, 92)
        Me.pnlMidiSysEx.TabIndex = 6
        '
        'butChecksum
        '
        Me.butChecksum.BackColor = System.Drawing.SystemColors.Control
        Me.butChecksum.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butChecksum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butChecksum.Location = New System.Drawing.Point(207, 52)
        Me.butChecksum.Name = "butChecksum"
        Me.butChecksum.Size = New System.Drawing.Size(197, 31)
        Me.butChecksum.TabIndex = 3
        Me.butChecksum.Text = "Insert Axe-FX Checksum"
        Me.ToolTip.SetToolTip(Me.butChecksum, "First, set the text position immeditaely" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "prior to the F7 end of system " &
        "exclusive.")
        Me.butChecksum.UseVisualStyleBackColor = False
        '
        'butHex
        '
        Me.butHex.BackColor = System.Drawing.SystemColors.Control
        Me.butHex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butHex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butHex.Location = New System.Drawing.Point(304, 15)
        Me.butHex.Name = "butHex"
        Me.butHex.Size = New System.Drawing.Size(100, 31)
        Me.butHex.TabIndex = 2
        Me.butHex.Text = "Insert Hex"
        Me.butHex.UseVisualStyleBackColor = False
        '
        'labHex
        '
        Me.labHex.AutoSize = True
        Me.labHex.BackColor = System.Drawing.Color.Transparent
        Me.labHex.ForeColor = System.Drawing.Color.Black
        Me.labHex.Location = New System.Drawing.Point(188, 21)
        Me.labHex.Name = "labHex"
        Me.labHex.Size = New System.Drawing.Size(110, 18)
        Me.labHex.TabIndex = 1
        Me.labHex.Text = "decimal = hex 00"
        '
        'spnSysExDec
        '
        Me.spnSysExDec.Location = New System.Drawing.Point(128, 19)
        Me.spnSysExDec.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnSysExDec.Name = "spnSysExDec"
        Me.spnSysExDec.Size = New System.Drawing.Size(54, 26)
        Me.spnSysExDec.TabIndex = 0
        '
        'labSysExFormat
        '
        Me.labSysExFormat.AutoSize = True
        Me.labSysExFormat.BackColor = System.Drawing.Color.Transparent
        Me.labSysExFormat.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSysExFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labSysExFormat.Location = New System.Drawing.Point(62, 86)
        Me.labSysExFormat.Name = "labSysExFormat"
        Me.labSysExFormat.Size = New System.Drawing.Size(288, 30)
        Me.labSysExFormat.TabIndex = 2
        Me.labSysExFormat.Text = "A system exclusive message starts with F0 followed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by several data bytes from 00 " &
    "to 7F, ending with F7."
        '
        'labSysExCharError
        '
        Me.labSysExCharError.BackColor = System.Drawing.Color.Red
        Me.labSysExCharError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labSysExCharError.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSysExCharError.ForeColor = System.Drawing.Color.White
        Me.labSysExCharError.Location = New System.Drawing.Point(410, 135)
        Me.labSysExCharError.Name = "labSysExCharError"
        Me.labSysExCharError.Size = New System.Drawing.Size(68, 93)
        Me.labSysExCharError.TabIndex = 4
        Me.labSysExCharError.Text = "Hex digits" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "must be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0 to 9," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A to F"
        Me.labSysExCharError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labSysExCharError.Visible = False
        '
        'labConvert
        '
        Me.labConvert.BackColor = System.Drawing.Color.Transparent
        Me.labConvert.ForeColor = System.Drawing.Color.Black
        Me.labConvert.Location = New System.Drawing.Point(62, 231)
        Me.labConvert.Name = "labConvert"
        Me.labConvert.Size = New System.Drawing.Size(167, 21)
        Me.labConvert.TabIndex = 5
        Me.labConvert.Text = "00 hex = decimal 0"
        Me.labConvert.Visible = False
        '
        'labSysExInfo
        '
        Me.labSysExInfo.AutoSize = True
        Me.labSysExInfo.BackColor = System.Drawing.Color.Transparent
        Me.labSysExInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSysExInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labSysExInfo.Location = New System.Drawing.Point(62, 46)
        Me.labSysExInfo.Name = "labSysExInfo"
        Me.labSysExInfo.Size = New System.Drawing.Size(215, 30)
        Me.labSysExInfo.TabIndex = 1
        Me.labSysExInfo.Text = "Enter hex pairs separated by spaces." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For example:  F0 01 0D 74 04 6C 60 7F"
        '
        'txtSysEx
        '
        Me.txtSysEx.AcceptsReturn = True
        Me.txtSysEx.ForeColor = System.Drawing.Color.Black
        Me.txtSysEx.Location = New System.Drawing.Point(65, 135)
        Me.txtSysEx.MaxLength = 1024
        Me.txtSysEx.Multiline = True
        Me.txtSysEx.Name = "txtSysEx"
        Me.txtSysEx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSysEx.Size = New System.Drawing.Size(339, 93)
        Me.txtSysEx.TabIndex = 3
        '
        'tabMidiOther
        '
        Me.tabMidiOther.Controls.Add(Me.labOtherBend)
        Me.tabMidiOther.Controls.Add(Me.labKeyDesc)
        Me.tabMidiOther.Controls.Add(Me.labOther3)
        Me.tabMidiOther.Controls.Add(Me.labOther2)
        Me.tabMidiOther.Controls.Add(Me.spnOther1)
        Me.tabMidiOther.Controls.Add(Me.spnOther3)
        Me.tabMidiOther.Controls.Add(Me.spnOther2)
        Me.tabMidiOther.Controls.Add(Me.labOther1)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherSongStop)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherSongContinue)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherSongSelect)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherSongStart)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherSongPosition)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherNoteOff)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherPitchBend)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherNoteOn)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherChanPressure)
        Me.tabMidiOther.Controls.Add(Me.optMidiOtherPolyPressure)
        Me.tabMidiOther.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiOther.Name = "tabMidiOther"
        Me.tabMidiOther.Size = New System.Drawing.Size(560, 359)
        Me.tabMidiOther.TabIndex = 3
        Me.tabMidiOther.Text = " Other "
        Me.tabMidiOther.UseVisualStyleBackColor = True
        '
        'labOtherBend
        '
        Me.labOtherBend.AutoSize = True
        Me.labOtherBend.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labOtherBend.Location = New System.Drawing.Point(300, 289)
        Me.labOtherBend.Name = "labOtherBend"
        Me.labOtherBend.Size = New System.Drawing.Size(140, 15)
        Me.labOtherBend.TabIndex = 17
        Me.labOtherBend.Text = "8192 is centre (no bend)"
        Me.ToolTip.SetToolTip(Me.labOtherBend, "These CC numbers are used by (N)RPN messages.")
        '
        'labKeyDesc
        '
        Me.labKeyDesc.AutoSize = True
        Me.labKeyDesc.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labKeyDesc.Location = New System.Drawing.Point(300, 257)
        Me.labKeyDesc.Name = "labKeyDesc"
        Me.labKeyDesc.Size = New System.Drawing.Size(80, 15)
        Me.labKeyDesc.TabIndex = 14
        Me.labKeyDesc.Text = "C0 (middle C)"
        Me.ToolTip.SetToolTip(Me.labKeyDesc, "These CC numbers are used by (N)RPN messages.")
        '
        'labOther3
        '
        Me.labOther3.Location = New System.Drawing.Point(78, 287)
        Me.labOther3.Name = "labOther3"
        Me.labOther3.Size = New System.Drawing.Size(143, 18)
        Me.labOther3.TabIndex = 15
        Me.labOther3.Text = "Value"
        Me.labOther3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labOther2
        '
        Me.labOther2.Location = New System.Drawing.Point(78, 255)
        Me.labOther2.Name = "labOther2"
        Me.labOther2.Size = New System.Drawing.Size(143, 18)
        Me.labOther2.TabIndex = 12
        Me.labOther2.Text = "Number"
        Me.labOther2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'spnOther1
        '
        Me.spnOther1.Location = New System.Drawing.Point(227, 221)
        Me.spnOther1.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.spnOther1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnOther1.Name = "spnOther1"
        Me.spnOther1.Size = New System.Drawing.Size(67, 26)
        Me.spnOther1.TabIndex = 11
        Me.spnOther1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'spnOther3
        '
        Me.spnOther3.Location = New System.Drawing.Point(227, 285)
        Me.spnOther3.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnOther3.Name = "spnOther3"
        Me.spnOther3.Size = New System.Drawing.Size(67, 26)
        Me.spnOther3.TabIndex = 16
        '
        'spnOther2
        '
        Me.spnOther2.Location = New System.Drawing.Point(227, 253)
        Me.spnOther2.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnOther2.Name = "spnOther2"
        Me.spnOther2.Size = New System.Drawing.Size(67, 26)
        Me.spnOther2.TabIndex = 13
        Me.spnOther2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'labOther1
        '
        Me.labOther1.Location = New System.Drawing.Point(78, 223)
        Me.labOther1.Name = "labOther1"
        Me.labOther1.Size = New System.Drawing.Size(143, 18)
        Me.labOther1.TabIndex = 10
        Me.labOther1.Text = "Channel"
        Me.labOther1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optMidiOtherSongStop
        '
        Me.optMidiOtherSongStop.AutoSize = True
        Me.optMidiOtherSongStop.Location = New System.Drawing.Point(284, 161)
        Me.optMidiOtherSongStop.Name = "optMidiOtherSongStop"
        Me.optMidiOtherSongStop.Size = New System.Drawing.Size(87, 22)
        Me.optMidiOtherSongStop.TabIndex = 9
        Me.optMidiOtherSongStop.Text = "Song Stop"
        Me.optMidiOtherSongStop.UseVisualStyleBackColor = True
        '
        'optMidiOtherSongContinue
        '
        Me.optMidiOtherSongContinue.AutoSize = True
        Me.optMidiOtherSongContinue.Location = New System.Drawing.Point(284, 133)
        Me.optMidiOtherSongContinue.Name = "optMidiOtherSongContinue"
        Me.optMidiOtherSongContinue.Size = New System.Drawing.Size(115, 22)
        Me.optMidiOtherSongContinue.TabIndex = 8
        Me.optMidiOtherSongContinue.Text = "Song Continue"
        Me.optMidiOtherSongContinue.UseVisualStyleBackColor = True
        '
        'optMidiOtherSongSelect
        '
        Me.optMidiOtherSongSelect.AutoSize = True
        Me.optMidiOtherSongSelect.Location = New System.Drawing.Point(284, 49)
        Me.optMidiOtherSongSelect.Name = "optMidiOtherSongSelect"
        Me.optMidiOtherSongSelect.Size = New System.Drawing.Size(97, 22)
        Me.optMidiOtherSongSelect.TabIndex = 5
        Me.optMidiOtherSongSelect.Text = "Song Select"
        Me.optMidiOtherSongSelect.UseVisualStyleBackColor = True
        '
        'optMidiOtherSongStart
        '
        Me.optMidiOtherSongStart.AutoSize = True
        Me.optMidiOtherSongStart.Location = New System.Drawing.Point(284, 105)
        Me.optMidiOtherSongStart.Name = "optMidiOtherSongStart"
        Me.optMidiOtherSongStart.Size = New System.Drawing.Size(88, 22)
        Me.optMidiOtherSongStart.TabIndex = 7
        Me.optMidiOtherSongStart.Text = "Song Start"
        Me.optMidiOtherSongStart.UseVisualStyleBackColor = True
        '
        'optMidiOtherSongPosition
        '
        Me.optMidiOtherSongPosition.AutoSize = True
        Me.optMidiOtherSongPosition.Location = New System.Drawing.Point(284, 77)
        Me.optMidiOtherSongPosition.Name = "optMidiOtherSongPosition"
        Me.optMidiOtherSongPosition.Size = New System.Drawing.Size(109, 22)
        Me.optMidiOtherSongPosition.TabIndex = 6
        Me.optMidiOtherSongPosition.Text = "Song Position"
        Me.optMidiOtherSongPosition.UseVisualStyleBackColor = True
        '
        'optMidiOtherNoteOff
        '
        Me.optMidiOtherNoteOff.AutoSize = True
        Me.optMidiOtherNoteOff.Checked = True
        Me.optMidiOtherNoteOff.Location = New System.Drawing.Point(78, 49)
        Me.optMidiOtherNoteOff.Name = "optMidiOtherNoteOff"
        Me.optMidiOtherNoteOff.Size = New System.Drawing.Size(79, 22)
        Me.optMidiOtherNoteOff.TabIndex = 0
        Me.optMidiOtherNoteOff.TabStop = True
        Me.optMidiOtherNoteOff.Text = "Note Off"
        Me.optMidiOtherNoteOff.UseVisualStyleBackColor = True
        '
        'optMidiOtherPitchBend
        '
        Me.optMidiOtherPitchBend.AutoSize = True
        Me.optMidiOtherPitchBend.Location = New System.Drawing.Point(78, 161)
        Me.optMidiOtherPitchBend.Name = "optMidiOtherPitchBend"
        Me.optMidiOtherPitchBend.Size = New System.Drawing.Size(141, 22)
        Me.optMidiOtherPitchBend.TabIndex = 4
        Me.optMidiOtherPitchBend.Text = "Pitch Bend Change"
        Me.optMidiOtherPitchBend.UseVisualStyleBackColor = True
        '
        'optMidiOtherNoteOn
        '
        Me.optMidiOtherNoteOn.AutoSize = True
        Me.optMidiOtherNoteOn.Location = New System.Drawing.Point(78, 77)
        Me.optMidiOtherNoteOn.Name = "optMidiOtherNoteOn"
        Me.optMidiOtherNoteOn.Size = New System.Drawing.Size(78, 22)
        Me.optMidiOtherNoteOn.TabIndex = 1
        Me.optMidiOtherNoteOn.Text = "Note On"
        Me.optMidiOtherNoteOn.UseVisualStyleBackColor = True
        '
        'optMidiOtherChanPressure
        '
        Me.optMidiOtherChanPressure.AutoSize = True
        Me.optMidiOtherChanPressure.Location = New System.Drawing.Point(78, 133)
        Me.optMidiOtherChanPressure.Name = "optMidiOtherChanPressure"
        Me.optMidiOtherChanPressure.Size = New System.Drawing.Size(152, 22)
        Me.optMidiOtherChanPressure.TabIndex = 3
        Me.optMidiOtherChanPressure.Text = "Channel After-Touch"
        Me.optMidiOtherChanPressure.UseVisualStyleBackColor = True
        '
        'optMidiOtherPolyPressure
        '
        Me.optMidiOtherPolyPressure.AutoSize = True
        Me.optMidiOtherPolyPressure.Location = New System.Drawing.Point(78, 105)
        Me.optMidiOtherPolyPressure.Name = "optMidiOtherPolyPressure"
        Me.optMidiOtherPolyPressure.Size = New System.Drawing.Size(170, 22)
        Me.optMidiOtherPolyPressure.TabIndex = 2
        Me.optMidiOtherPolyPressure.Text = "Polyphonic After-Touch"
        Me.optMidiOtherPolyPressure.UseVisualStyleBackColor = True
        '
        'tabMFC
        '
        Me.tabMFC.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tabMFC.Controls.Add(Me.butOk2)
        Me.tabMFC.Controls.Add(Me.butCancel2)
        Me.tabMFC.Controls.Add(Me.tabMsgMFC)
        Me.tabMFC.Location = New System.Drawing.Point(4, 27)
        Me.tabMFC.Name = "tabMFC"
        Me.tabMFC.Size = New System.Drawing.Size(737, 431)
        Me.tabMFC.TabIndex = 4
        Me.tabMFC.Text = " MFC Commands "
        '
        'butOk2
        '
        Me.butOk2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOk2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOk2.ForeColor = System.Drawing.Color.Black
        Me.butOk2.Location = New System.Drawing.Point(615, 52)
        Me.butOk2.Name = "butOk2"
        Me.butOk2.Size = New System.Drawing.Size(100, 31)
        Me.butOk2.TabIndex = 1
        Me.butOk2.Text = "(ok)"
        Me.butOk2.UseVisualStyleBackColor = False
        '
        'butCancel2
        '
        Me.butCancel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCancel2.ForeColor = System.Drawing.Color.Black
        Me.butCancel2.Location = New System.Drawing.Point(615, 89)
        Me.butCancel2.Name = "butCancel2"
        Me.butCancel2.Size = New System.Drawing.Size(100, 31)
        Me.butCancel2.TabIndex = 2
        Me.butCancel2.Text = "Cancel"
        Me.butCancel2.UseVisualStyleBackColor = False
        '
        'tabMsgMFC
        '
        Me.tabMsgMFC.Controls.Add(Me.tabMfcPatch)
        Me.tabMsgMFC.Controls.Add(Me.tabMfcEffectStepper)
        Me.tabMsgMFC.Controls.Add(Me.tabMfcPedal)
        Me.tabMsgMFC.Controls.Add(Me.tabMfcPage)
        Me.tabMsgMFC.Controls.Add(Me.tabMfcAxeFX)
        Me.tabMsgMFC.Location = New System.Drawing.Point(26, 25)
        Me.tabMsgMFC.Name = "tabMsgMFC"
        Me.tabMsgMFC.SelectedIndex = 0
        Me.tabMsgMFC.Size = New System.Drawing.Size(568, 390)
        Me.tabMsgMFC.TabIndex = 0
        '
        'tabMfcPatch
        '
        Me.tabMfcPatch.Controls.Add(Me.optMfcPatchReset)
        Me.tabMfcPatch.Controls.Add(Me.optMfcBankPrev)
        Me.tabMfcPatch.Controls.Add(Me.optMfcPatchBack)
        Me.tabMfcPatch.Controls.Add(Me.optMfcPatchDown)
        Me.tabMfcPatch.Controls.Add(Me.optMfcPatchUp)
        Me.tabMfcPatch.Controls.Add(Me.optMfcBankNow)
        Me.tabMfcPatch.Controls.Add(Me.optMfcBankDown)
        Me.tabMfcPatch.Controls.Add(Me.optMfcBankUp)
        Me.tabMfcPatch.Controls.Add(Me.cmbMfcPatch)
        Me.tabMfcPatch.Controls.Add(Me.cmbMfcBank)
        Me.tabMfcPatch.Controls.Add(Me.chkMfcPatchSendMsg)
        Me.tabMfcPatch.Controls.Add(Me.optMfcPatchNumber)
        Me.tabMfcPatch.Controls.Add(Me.optMfcBankIndex)
        Me.tabMfcPatch.Location = New System.Drawing.Point(4, 27)
        Me.tabMfcPatch.Name = "tabMfcPatch"
        Me.tabMfcPatch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMfcPatch.Size = New System.Drawing.Size(560, 359)
        Me.tabMfcPatch.TabIndex = 0
        Me.tabMfcPatch.Text = " Bank, Patch"
        Me.tabMfcPatch.UseVisualStyleBackColor = True
        '
        'optMfcPatchReset
        '
        Me.optMfcPatchReset.AutoSize = True
        Me.optMfcPatchReset.Location = New System.Drawing.Point(300, 215)
        Me.optMfcPatchReset.Name = "optMfcPatchReset"
        Me.optMfcPatchReset.Size = New System.Drawing.Size(98, 22)
        Me.optMfcPatchReset.TabIndex = 11
        Me.optMfcPatchReset.Text = "Patch Reset"
        Me.optMfcPatchReset.UseVisualStyleBackColor = True
        '
        'optMfcBankPrev
        '
        Me.optMfcBankPrev.AutoSize = True
        Me.optMfcBankPrev.Location = New System.Drawing.Point(79, 215)
        Me.optMfcBankPrev.Name = "optMfcBankPrev"
        Me.optMfcBankPrev.Size = New System.Drawing.Size(113, 22)
        Me.optMfcBankPrev.TabIndex = 5
        Me.optMfcBankPrev.Text = "Previous Bank"
        Me.ToolTip.SetToolTip(Me.optMfcBankPrev, "Bank of current patch")
        Me.optMfcBankPrev.UseVisualStyleBackColor = True
        '
        'optMfcPatchBack
        '
        Me.optMfcPatchBack.AutoSize = True
        Me.optMfcPatchBack.Location = New System.Drawing.Point(300, 187)
        Me.optMfcPatchBack.Name = "optMfcPatchBack"
        Me.optMfcPatchBack.Size = New System.Drawing.Size(121, 22)
        Me.optMfcPatchBack.TabIndex = 10
        Me.optMfcPatchBack.Text = "Patch Backtrack"
        Me.optMfcPatchBack.UseVisualStyleBackColor = True
        '
        'optMfcPatchDown
        '
        Me.optMfcPatchDown.AutoSize = True
        Me.optMfcPatchDown.Location = New System.Drawing.Point(300, 159)
        Me.optMfcPatchDown.Name = "optMfcPatchDown"
        Me.optMfcPatchDown.Size = New System.Drawing.Size(99, 22)
        Me.optMfcPatchDown.TabIndex = 9
        Me.optMfcPatchDown.Text = "Patch Down"
        Me.optMfcPatchDown.UseVisualStyleBackColor = True
        '
        'optMfcPatchUp
        '
        Me.optMfcPatchUp.AutoSize = True
        Me.optMfcPatchUp.Location = New System.Drawing.Point(300, 131)
        Me.optMfcPatchUp.Name = "optMfcPatchUp"
        Me.optMfcPatchUp.Size = New System.Drawing.Size(80, 22)
        Me.optMfcPatchUp.TabIndex = 8
        Me.optMfcPatchUp.Text = "Patch Up"
        Me.optMfcPatchUp.UseVisualStyleBackColor = True
        '
        'optMfcBankNow
        '
        Me.optMfcBankNow.AutoSize = True
        Me.optMfcBankNow.Location = New System.Drawing.Point(79, 187)
        Me.optMfcBankNow.Name = "optMfcBankNow"
        Me.optMfcBankNow.Size = New System.Drawing.Size(88, 22)
        Me.optMfcBankNow.TabIndex = 4
        Me.optMfcBankNow.Text = "Bank Now"
        Me.ToolTip.SetToolTip(Me.optMfcBankNow, "Bank of current patch")
        Me.optMfcBankNow.UseVisualStyleBackColor = True
        '
        'optMfcBankDown
        '
        Me.optMfcBankDown.AutoSize = True
        Me.optMfcBankDown.Location = New System.Drawing.Point(79, 159)
        Me.optMfcBankDown.Name = "optMfcBankDown"
        Me.optMfcBankDown.Size = New System.Drawing.Size(95, 22)
        Me.optMfcBankDown.TabIndex = 3
        Me.optMfcBankDown.Text = "Bank Down"
        Me.optMfcBankDown.UseVisualStyleBackColor = True
        '
        'optMfcBankUp
        '
        Me.optMfcBankUp.AutoSize = True
        Me.optMfcBankUp.Location = New System.Drawing.Point(79, 131)
        Me.optMfcBankUp.Name = "optMfcBankUp"
        Me.optMfcBankUp.Size = New System.Drawing.Size(76, 22)
        Me.optMfcBankUp.TabIndex = 2
        Me.optMfcBankUp.Text = "Bank Up"
        Me.optMfcBankUp.UseVisualStyleBackColor = True
        '
        'cmbMfcPatch
        '
        Me.cmbMfcPatch.BackColor = System.Drawing.SystemColors.Control
        Me.cmbMfcPatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMfcPatch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbMfcPatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMfcPatch.FormattingEnabled = True
        Me.cmbMfcPatch.Items.AddRange(New Object() {"TB-12", "TB-11P", "TB-8", "TB-6P", "TB-5"})
        Me.cmbMfcPatch.Location = New System.Drawing.Point(312, 98)
        Me.cmbMfcPatch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbMfcPatch.Name = "cmbMfcPatch"
        Me.cmbMfcPatch.Size = New System.Drawing.Size(87, 26)
        Me.cmbMfcPatch.TabIndex = 7
        '
        'cmbMfcBank
        '
        Me.cmbMfcBank.BackColor = System.Drawing.SystemColors.Control
        Me.cmbMfcBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMfcBank.Enabled = False
        Me.cmbMfcBank.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbMfcBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMfcBank.FormattingEnabled = True
        Me.cmbMfcBank.Items.AddRange(New Object() {"TB-12", "TB-11P", "TB-8", "TB-6P", "TB-5"})
        Me.cmbMfcBank.Location = New System.Drawing.Point(87, 98)
        Me.cmbMfcBank.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbMfcBank.Name = "cmbMfcBank"
        Me.cmbMfcBank.Size = New System.Drawing.Size(87, 26)
        Me.cmbMfcBank.TabIndex = 1
        '
        'chkMfcPatchSendMsg
        '
        Me.chkMfcPatchSendMsg.AutoSize = True
        Me.chkMfcPatchSendMsg.Checked = True
        Me.chkMfcPatchSendMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMfcPatchSendMsg.Location = New System.Drawing.Point(300, 243)
        Me.chkMfcPatchSendMsg.Name = "chkMfcPatchSendMsg"
        Me.chkMfcPatchSendMsg.Size = New System.Drawing.Size(188, 22)
        Me.chkMfcPatchSendMsg.TabIndex = 12
        Me.chkMfcPatchSendMsg.Text = "Also Send Patch Messages"
        Me.chkMfcPatchSendMsg.UseVisualStyleBackColor = True
        '
        'optMfcPatchNumber
        '
        Me.optMfcPatchNumber.AutoSize = True
        Me.optMfcPatchNumber.Checked = True
        Me.optMfcPatchNumber.Location = New System.Drawing.Point(300, 69)
        Me.optMfcPatchNumber.Name = "optMfcPatchNumber"
        Me.optMfcPatchNumber.Size = New System.Drawing.Size(155, 22)
        Me.optMfcPatchNumber.TabIndex = 6
        Me.optMfcPatchNumber.TabStop = True
        Me.optMfcPatchNumber.Tag = ""
        Me.optMfcPatchNumber.Text = "Select Patch Number"
        Me.optMfcPatchNumber.UseVisualStyleBackColor = True
        '
        'optMfcBankIndex
        '
        Me.optMfcBankIndex.AutoSize = True
        Me.optMfcBankIndex.Location = New System.Drawing.Point(79, 69)
        Me.optMfcBankIndex.Name = "optMfcBankIndex"
        Me.optMfcBankIndex.Size = New System.Drawing.Size(112, 22)
        Me.optMfcBankIndex.TabIndex = 0
        Me.optMfcBankIndex.Tag = ""
        Me.optMfcBankIndex.Text = "Select Bank ..."
        Me.optMfcBankIndex.UseVisualStyleBackColor = True
        '
        'tabMfcEffectStepper
        '
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcStepperDown)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcStepperUp)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcStepperMin)
        Me.tabMfcEffectStepper.Controls.Add(Me.chkMfcEffectSendMsg)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcEffectOn)
        Me.tabMfcEffectStepper.Controls.Add(Me.chkMfcStepperSendMsg)
        Me.tabMfcEffectStepper.Controls.Add(Me.labMfcEffectName)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcEffectOff)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcStepperStart)
        Me.tabMfcEffectStepper.Controls.Add(Me.Label3)
        Me.tabMfcEffectStepper.Controls.Add(Me.labMfcStepperName)
        Me.tabMfcEffectStepper.Controls.Add(Me.Label2)
        Me.tabMfcEffectStepper.Controls.Add(Me.optMfcStepperMax)
        Me.tabMfcEffectStepper.Location = New System.Drawing.Point(4, 27)
        Me.tabMfcEffectStepper.Name = "tabMfcEffectStepper"
        Me.tabMfcEffectStepper.Size = New System.Drawing.Size(560, 359)
        Me.tabMfcEffectStepper.TabIndex = 4
        Me.tabMfcEffectStepper.Text = " Effect, Stepper "
        Me.tabMfcEffectStepper.UseVisualStyleBackColor = True
        '
        'optMfcStepperDown
        '
        Me.optMfcStepperDown.AutoSize = True
        Me.optMfcStepperDown.Location = New System.Drawing.Point(277, 270)
        Me.optMfcStepperDown.Name = "optMfcStepperDown"
        Me.optMfcStepperDown.Size = New System.Drawing.Size(246, 22)
        Me.optMfcStepperDown.TabIndex = 12
        Me.optMfcStepperDown.Text = "Stepper Down (and send messages)"
        Me.optMfcStepperDown.UseVisualStyleBackColor = True
        '
        'optMfcStepperUp
        '
        Me.optMfcStepperUp.AutoSize = True
        Me.optMfcStepperUp.Location = New System.Drawing.Point(277, 242)
        Me.optMfcStepperUp.Name = "optMfcStepperUp"
        Me.optMfcStepperUp.Size = New System.Drawing.Size(227, 22)
        Me.optMfcStepperUp.TabIndex = 11
        Me.optMfcStepperUp.Text = "Stepper Up (and send messages)"
        Me.optMfcStepperUp.UseVisualStyleBackColor = True
        '
        'optMfcStepperMin
        '
        Me.optMfcStepperMin.AutoSize = True
        Me.optMfcStepperMin.Location = New System.Drawing.Point(277, 186)
        Me.optMfcStepperMin.Name = "optMfcStepperMin"
        Me.optMfcStepperMin.Size = New System.Drawing.Size(161, 22)
        Me.optMfcStepperMin.TabIndex = 9
        Me.optMfcStepperMin.Text = "Set Stepper Minimum"
        Me.optMfcStepperMin.UseVisualStyleBackColor = True
        '
        'chkMfcEffectSendMsg
        '
        Me.chkMfcEffectSendMsg.AutoSize = True
        Me.chkMfcEffectSendMsg.Checked = True
        Me.chkMfcEffectSendMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMfcEffectSendMsg.Location = New System.Drawing.Point(48, 186)
        Me.chkMfcEffectSendMsg.Name = "chkMfcEffectSendMsg"
        Me.chkMfcEffectSendMsg.Size = New System.Drawing.Size(189, 22)
        Me.chkMfcEffectSendMsg.TabIndex = 4
        Me.chkMfcEffectSendMsg.Text = "Also Send Effect Messages"
        Me.chkMfcEffectSendMsg.UseVisualStyleBackColor = True
        '
        'optMfcEffectOn
        '
        Me.optMfcEffectOn.AutoSize = True
        Me.optMfcEffectOn.Checked = True
        Me.optMfcEffectOn.Location = New System.Drawing.Point(48, 158)
        Me.optMfcEffectOn.Name = "optMfcEffectOn"
        Me.optMfcEffectOn.Size = New System.Drawing.Size(107, 22)
        Me.optMfcEffectOn.TabIndex = 3
        Me.optMfcEffectOn.TabStop = True
        Me.optMfcEffectOn.Text = "Set Effect ON"
        Me.optMfcEffectOn.UseVisualStyleBackColor = True
        '
        'chkMfcStepperSendMsg
        '
        Me.chkMfcStepperSendMsg.AutoSize = True
        Me.chkMfcStepperSendMsg.Checked = True
        Me.chkMfcStepperSendMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMfcStepperSendMsg.Location = New System.Drawing.Point(277, 214)
        Me.chkMfcStepperSendMsg.Name = "chkMfcStepperSendMsg"
        Me.chkMfcStepperSendMsg.Size = New System.Drawing.Size(203, 22)
        Me.chkMfcStepperSendMsg.TabIndex = 10
        Me.chkMfcStepperSendMsg.Text = "Also Send Stepper Messages"
        Me.chkMfcStepperSendMsg.UseVisualStyleBackColor = True
        '
        'labMfcEffectName
        '
        Me.labMfcEffectName.AutoEllipsis = True
        Me.labMfcEffectName.BackColor = System.Drawing.Color.Transparent
        Me.labMfcEffectName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMfcEffectName.ForeColor = System.Drawing.Color.White
        Me.labMfcEffectName.Location = New System.Drawing.Point(47, 84)
        Me.labMfcEffectName.Name = "labMfcEffectName"
        Me.labMfcEffectName.RoundedBackColor = System.Drawing.Color.Green
        Me.labMfcEffectName.RoundedBorderColor = System.Drawing.Color.Black
        Me.labMfcEffectName.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labMfcEffectName.RoundedOpacity = CType(255, Byte)
        Me.labMfcEffectName.RoundedRadius = 6
        Me.labMfcEffectName.Size = New System.Drawing.Size(110, 32)
        Me.labMfcEffectName.TabIndex = 1
        Me.labMfcEffectName.Tag = "3"
        Me.labMfcEffectName.Text = "Chorus"
        Me.labMfcEffectName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optMfcEffectOff
        '
        Me.optMfcEffectOff.AutoSize = True
        Me.optMfcEffectOff.Location = New System.Drawing.Point(48, 130)
        Me.optMfcEffectOff.Name = "optMfcEffectOff"
        Me.optMfcEffectOff.Size = New System.Drawing.Size(111, 22)
        Me.optMfcEffectOff.TabIndex = 2
        Me.optMfcEffectOff.Text = "Set Effect OFF"
        Me.optMfcEffectOff.UseVisualStyleBackColor = True
        '
        'optMfcStepperStart
        '
        Me.optMfcStepperStart.AutoSize = True
        Me.optMfcStepperStart.Location = New System.Drawing.Point(277, 158)
        Me.optMfcStepperStart.Name = "optMfcStepperStart"
        Me.optMfcStepperStart.Size = New System.Drawing.Size(168, 22)
        Me.optMfcStepperStart.TabIndex = 8
        Me.optMfcStepperStart.Text = "Set Stepper Start Value"
        Me.optMfcStepperStart.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select Effect:"
        '
        'labMfcStepperName
        '
        Me.labMfcStepperName.AutoEllipsis = True
        Me.labMfcStepperName.BackColor = System.Drawing.Color.Transparent
        Me.labMfcStepperName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMfcStepperName.ForeColor = System.Drawing.Color.White
        Me.labMfcStepperName.Location = New System.Drawing.Point(276, 84)
        Me.labMfcStepperName.Name = "labMfcStepperName"
        Me.labMfcStepperName.RoundedBackColor = System.Drawing.Color.Teal
        Me.labMfcStepperName.RoundedBorderColor = System.Drawing.Color.Black
        Me.labMfcStepperName.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labMfcStepperName.RoundedOpacity = CType(255, Byte)
        Me.labMfcStepperName.RoundedRadius = 6
        Me.labMfcStepperName.Size = New System.Drawing.Size(110, 32)
        Me.labMfcStepperName.TabIndex = 6
        Me.labMfcStepperName.Tag = "3"
        Me.labMfcStepperName.Text = "Scene"
        Me.labMfcStepperName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(274, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Select Stepper:"
        '
        'optMfcStepperMax
        '
        Me.optMfcStepperMax.AutoSize = True
        Me.optMfcStepperMax.Location = New System.Drawing.Point(277, 130)
        Me.optMfcStepperMax.Name = "optMfcStepperMax"
        Me.optMfcStepperMax.Size = New System.Drawing.Size(163, 22)
        Me.optMfcStepperMax.TabIndex = 7
        Me.optMfcStepperMax.Text = "Set Stepper Maximum"
        Me.optMfcStepperMax.UseVisualStyleBackColor = True
        '
        'tabMfcPedal
        '
        Me.tabMfcPedal.Controls.Add(Me.labPedalInfo)
        Me.tabMfcPedal.Controls.Add(Me.optMfcPedalHeelValue)
        Me.tabMfcPedal.Controls.Add(Me.optMfcPedalToeValue)
        Me.tabMfcPedal.Controls.Add(Me.optMfcPedalResetValue)
        Me.tabMfcPedal.Controls.Add(Me.cmbPedalNumber)
        Me.tabMfcPedal.Controls.Add(Me.Label1)
        Me.tabMfcPedal.Controls.Add(Me.labMfcPedalName)
        Me.tabMfcPedal.Controls.Add(Me.Label20)
        Me.tabMfcPedal.Controls.Add(Me.optMfcPedalB)
        Me.tabMfcPedal.Controls.Add(Me.optMfcPedalA)
        Me.tabMfcPedal.Location = New System.Drawing.Point(4, 27)
        Me.tabMfcPedal.Name = "tabMfcPedal"
        Me.tabMfcPedal.Size = New System.Drawing.Size(560, 359)
        Me.tabMfcPedal.TabIndex = 7
        Me.tabMfcPedal.Text = " Pedal "
        Me.tabMfcPedal.UseVisualStyleBackColor = True
        '
        'labPedalInfo
        '
        Me.labPedalInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPedalInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labPedalInfo.Location = New System.Drawing.Point(320, 55)
        Me.labPedalInfo.Name = "labPedalInfo"
        Me.labPedalInfo.Size = New System.Drawing.Size(201, 88)
        Me.labPedalInfo.TabIndex = 4
        Me.labPedalInfo.Text = "This applies only to control pedals that can be switched by effects.  It doesn't a" &
    "pply to dual pedals or BS-2 footswitches."
        '
        'optMfcPedalHeelValue
        '
        Me.optMfcPedalHeelValue.AutoSize = True
        Me.optMfcPedalHeelValue.Location = New System.Drawing.Point(153, 281)
        Me.optMfcPedalHeelValue.Name = "optMfcPedalHeelValue"
        Me.optMfcPedalHeelValue.Size = New System.Drawing.Size(168, 22)
        Me.optMfcPedalHeelValue.TabIndex = 9
        Me.optMfcPedalHeelValue.Text = "Send Heel-Down Value"
        Me.optMfcPedalHeelValue.UseVisualStyleBackColor = True
        '
        'optMfcPedalToeValue
        '
        Me.optMfcPedalToeValue.AutoSize = True
        Me.optMfcPedalToeValue.Location = New System.Drawing.Point(153, 253)
        Me.optMfcPedalToeValue.Name = "optMfcPedalToeValue"
        Me.optMfcPedalToeValue.Size = New System.Drawing.Size(161, 22)
        Me.optMfcPedalToeValue.TabIndex = 8
        Me.optMfcPedalToeValue.Text = "Send Toe-Down Value"
        Me.optMfcPedalToeValue.UseVisualStyleBackColor = True
        '
        'optMfcPedalResetValue
        '
        Me.optMfcPedalResetValue.AutoSize = True
        Me.optMfcPedalResetValue.Location = New System.Drawing.Point(153, 225)
        Me.optMfcPedalResetValue.Name = "optMfcPedalResetValue"
        Me.optMfcPedalResetValue.Size = New System.Drawing.Size(133, 22)
        Me.optMfcPedalResetValue.TabIndex = 7
        Me.optMfcPedalResetValue.Text = "Send Reset Value"
        Me.optMfcPedalResetValue.UseVisualStyleBackColor = True
        '
        'cmbPedalNumber
        '
        Me.cmbPedalNumber.BackColor = System.Drawing.SystemColors.Control
        Me.cmbPedalNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPedalNumber.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbPedalNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPedalNumber.FormattingEnabled = True
        Me.cmbPedalNumber.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbPedalNumber.Location = New System.Drawing.Point(153, 55)
        Me.cmbPedalNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbPedalNumber.Name = "cmbPedalNumber"
        Me.cmbPedalNumber.Size = New System.Drawing.Size(128, 26)
        Me.cmbPedalNumber.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Control Pedal:"
        '
        'labMfcPedalName
        '
        Me.labMfcPedalName.AutoEllipsis = True
        Me.labMfcPedalName.BackColor = System.Drawing.Color.Transparent
        Me.labMfcPedalName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMfcPedalName.ForeColor = System.Drawing.Color.White
        Me.labMfcPedalName.Location = New System.Drawing.Point(152, 191)
        Me.labMfcPedalName.Name = "labMfcPedalName"
        Me.labMfcPedalName.RoundedBackColor = System.Drawing.Color.DarkOrchid
        Me.labMfcPedalName.RoundedBorderColor = System.Drawing.Color.Black
        Me.labMfcPedalName.RoundedBorderWidth = RoundedLabel.BorderWidthEnum.None
        Me.labMfcPedalName.RoundedOpacity = CType(255, Byte)
        Me.labMfcPedalName.RoundedRadius = 6
        Me.labMfcPedalName.Size = New System.Drawing.Size(110, 32)
        Me.labMfcPedalName.TabIndex = 6
        Me.labMfcPedalName.Tag = "3"
        Me.labMfcPedalName.Text = "Volume"
        Me.labMfcPedalName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(48, 198)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 18)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Defined Pedal:"
        '
        'optMfcPedalB
        '
        Me.optMfcPedalB.AutoSize = True
        Me.optMfcPedalB.Location = New System.Drawing.Point(153, 116)
        Me.optMfcPedalB.Name = "optMfcPedalB"
        Me.optMfcPedalB.Size = New System.Drawing.Size(111, 22)
        Me.optMfcPedalB.TabIndex = 3
        Me.optMfcPedalB.Text = "Set Pedal to B"
        Me.optMfcPedalB.UseVisualStyleBackColor = True
        '
        'optMfcPedalA
        '
        Me.optMfcPedalA.AutoSize = True
        Me.optMfcPedalA.Checked = True
        Me.optMfcPedalA.Location = New System.Drawing.Point(153, 88)
        Me.optMfcPedalA.Name = "optMfcPedalA"
        Me.optMfcPedalA.Size = New System.Drawing.Size(112, 22)
        Me.optMfcPedalA.TabIndex = 2
        Me.optMfcPedalA.TabStop = True
        Me.optMfcPedalA.Text = "Set Pedal to A"
        Me.optMfcPedalA.UseVisualStyleBackColor = True
        '
        'tabMfcPage
        '
        Me.tabMfcPage.Controls.Add(Me.optRelays)
        Me.tabMfcPage.Controls.Add(Me.Label41)
        Me.tabMfcPage.Controls.Add(Me.lstRelay4)
        Me.tabMfcPage.Controls.Add(Me.Label42)
        Me.tabMfcPage.Controls.Add(Me.lstRelay3)
        Me.tabMfcPage.Controls.Add(Me.Label43)
        Me.tabMfcPage.Controls.Add(Me.lstRelay2)
        Me.tabMfcPage.Controls.Add(Me.Label44)
        Me.tabMfcPage.Controls.Add(Me.lstRelay1)
        Me.tabMfcPage.Controls.Add(Me.optPause)
        Me.tabMfcPage.Controls.Add(Me.labPauseInfo)
        Me.tabMfcPage.Controls.Add(Me.Label12)
        Me.tabMfcPage.Controls.Add(Me.spnPause)
        Me.tabMfcPage.Controls.Add(Me.optMfcStartup)
        Me.tabMfcPage.Controls.Add(Me.spnPage)
        Me.tabMfcPage.Controls.Add(Me.optMfcPagePrev)
        Me.tabMfcPage.Controls.Add(Me.optMfcPageDown)
        Me.tabMfcPage.Controls.Add(Me.optMfcPageUp)
        Me.tabMfcPage.Controls.Add(Me.optMfcPage)
        Me.tabMfcPage.Location = New System.Drawing.Point(4, 27)
        Me.tabMfcPage.Name = "tabMfcPage"
        Me.tabMfcPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMfcPage.Size = New System.Drawing.Size(560, 359)
        Me.tabMfcPage.TabIndex = 1
        Me.tabMfcPage.Text = " Page, Relays & More  "
        Me.tabMfcPage.UseVisualStyleBackColor = True
        '
        'optRelays
        '
        Me.optRelays.AutoSize = True
        Me.optRelays.Location = New System.Drawing.Point(331, 46)
        Me.optRelays.Name = "optRelays"
        Me.optRelays.Size = New System.Drawing.Size(89, 22)
        Me.optRelays.TabIndex = 10
        Me.optRelays.Tag = "11"
        Me.optRelays.Text = "Set Relays"
        Me.optRelays.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(328, 182)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(59, 18)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Relay #4"
        '
        'lstRelay4
        '
        Me.lstRelay4.BackColor = System.Drawing.SystemColors.Control
        Me.lstRelay4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstRelay4.FormattingEnabled = True
        Me.lstRelay4.Location = New System.Drawing.Point(395, 179)
        Me.lstRelay4.Name = "lstRelay4"
        Me.lstRelay4.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay4.TabIndex = 18
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(328, 150)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(59, 18)
        Me.Label42.TabIndex = 15
        Me.Label42.Text = "Relay #3"
        '
        'lstRelay3
        '
        Me.lstRelay3.BackColor = System.Drawing.SystemColors.Control
        Me.lstRelay3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstRelay3.FormattingEnabled = True
        Me.lstRelay3.Location = New System.Drawing.Point(395, 147)
        Me.lstRelay3.Name = "lstRelay3"
        Me.lstRelay3.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay3.TabIndex = 16
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(328, 116)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(59, 18)
        Me.Label43.TabIndex = 13
        Me.Label43.Text = "Relay #2"
        '
        'lstRelay2
        '
        Me.lstRelay2.BackColor = System.Drawing.SystemColors.Control
        Me.lstRelay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstRelay2.FormattingEnabled = True
        Me.lstRelay2.Location = New System.Drawing.Point(395, 113)
        Me.lstRelay2.Name = "lstRelay2"
        Me.lstRelay2.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay2.TabIndex = 14
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(328, 82)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(59, 18)
        Me.Label44.TabIndex = 11
        Me.Label44.Text = "Relay #1"
        '
        'lstRelay1
        '
        Me.lstRelay1.BackColor = System.Drawing.SystemColors.Control
        Me.lstRelay1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRelay1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lstRelay1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstRelay1.FormattingEnabled = True
        Me.lstRelay1.Location = New System.Drawing.Point(395, 79)
        Me.lstRelay1.Name = "lstRelay1"
        Me.lstRelay1.Size = New System.Drawing.Size(111, 26)
        Me.lstRelay1.TabIndex = 12
        '
        'optPause
        '
        Me.optPause.AutoSize = True
        Me.optPause.Location = New System.Drawing.Point(49, 195)
        Me.optPause.Name = "optPause"
        Me.optPause.Size = New System.Drawing.Size(84, 22)
        Me.optPause.TabIndex = 5
        Me.optPause.Tag = "11"
        Me.optPause.Text = "Pause for"
        Me.optPause.UseVisualStyleBackColor = True
        '
        'labPauseInfo
        '
        Me.labPauseInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPauseInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labPauseInfo.Location = New System.Drawing.Point(46, 224)
        Me.labPauseInfo.Name = "labPauseInfo"
        Me.labPauseInfo.Size = New System.Drawing.Size(247, 57)
        Me.labPauseInfo.TabIndex = 8
        Me.labPauseInfo.Text = "Keep pauses as short as possible (the MFC will be locked during a pause).  These " &
    "times are approximate."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(207, 197)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 18)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "milliseconds"
        '
        'spnPause
        '
        Me.spnPause.Enabled = False
        Me.spnPause.Location = New System.Drawing.Point(147, 195)
        Me.spnPause.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.spnPause.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPause.Name = "spnPause"
        Me.spnPause.Size = New System.Drawing.Size(54, 26)
        Me.spnPause.TabIndex = 6
        Me.spnPause.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'optMfcStartup
        '
        Me.optMfcStartup.AutoSize = True
        Me.optMfcStartup.Location = New System.Drawing.Point(49, 299)
        Me.optMfcStartup.Name = "optMfcStartup"
        Me.optMfcStartup.Size = New System.Drawing.Size(168, 22)
        Me.optMfcStartup.TabIndex = 9
        Me.optMfcStartup.Text = "Send Startup Messages"
        Me.optMfcStartup.UseVisualStyleBackColor = True
        '
        'spnPage
        '
        Me.spnPage.Location = New System.Drawing.Point(147, 46)
        Me.spnPage.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.spnPage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spnPage.Name = "spnPage"
        Me.spnPage.Size = New System.Drawing.Size(54, 26)
        Me.spnPage.TabIndex = 1
        Me.spnPage.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optMfcPagePrev
        '
        Me.optMfcPagePrev.AutoSize = True
        Me.optMfcPagePrev.Location = New System.Drawing.Point(49, 130)
        Me.optMfcPagePrev.Name = "optMfcPagePrev"
        Me.optMfcPagePrev.Size = New System.Drawing.Size(113, 22)
        Me.optMfcPagePrev.TabIndex = 4
        Me.optMfcPagePrev.Tag = "11"
        Me.optMfcPagePrev.Text = "Previous Page"
        Me.optMfcPagePrev.UseVisualStyleBackColor = True
        '
        'optMfcPageDown
        '
        Me.optMfcPageDown.AutoSize = True
        Me.optMfcPageDown.Location = New System.Drawing.Point(49, 102)
        Me.optMfcPageDown.Name = "optMfcPageDown"
        Me.optMfcPageDown.Size = New System.Drawing.Size(95, 22)
        Me.optMfcPageDown.TabIndex = 3
        Me.optMfcPageDown.Tag = "9"
        Me.optMfcPageDown.Text = "Page Down"
        Me.optMfcPageDown.UseVisualStyleBackColor = True
        '
        'optMfcPageUp
        '
        Me.optMfcPageUp.AutoSize = True
        Me.optMfcPageUp.Location = New System.Drawing.Point(49, 74)
        Me.optMfcPageUp.Name = "optMfcPageUp"
        Me.optMfcPageUp.Size = New System.Drawing.Size(76, 22)
        Me.optMfcPageUp.TabIndex = 2
        Me.optMfcPageUp.Tag = "10"
        Me.optMfcPageUp.Text = "Page Up"
        Me.optMfcPageUp.UseVisualStyleBackColor = True
        '
        'optMfcPage
        '
        Me.optMfcPage.AutoSize = True
        Me.optMfcPage.Checked = True
        Me.optMfcPage.Location = New System.Drawing.Point(49, 46)
        Me.optMfcPage.Name = "optMfcPage"
        Me.optMfcPage.Size = New System.Drawing.Size(92, 22)
        Me.optMfcPage.TabIndex = 0
        Me.optMfcPage.TabStop = True
        Me.optMfcPage.Tag = "1"
        Me.optMfcPage.Text = "Go to Page"
        Me.optMfcPage.UseVisualStyleBackColor = True
        '
        'tabMfcAxeFX
        '
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxLooper)
        Me.tabMfcAxeFX.Controls.Add(Me.spnAxeFxTempo)
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxTempoSet)
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxTempoGet)
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxScene)
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxPatch)
        Me.tabMfcAxeFX.Controls.Add(Me.optMfcAxeFxBlock)
        Me.tabMfcAxeFX.Location = New System.Drawing.Point(4, 27)
        Me.tabMfcAxeFX.Name = "tabMfcAxeFX"
        Me.tabMfcAxeFX.Size = New System.Drawing.Size(560, 359)
        Me.tabMfcAxeFX.TabIndex = 6
        Me.tabMfcAxeFX.Text = " Axe-FX "
        Me.tabMfcAxeFX.UseVisualStyleBackColor = True
        '
        'optMfcAxeFxLooper
        '
        Me.optMfcAxeFxLooper.AutoSize = True
        Me.optMfcAxeFxLooper.Location = New System.Drawing.Point(164, 204)
        Me.optMfcAxeFxLooper.Name = "optMfcAxeFxLooper"
        Me.optMfcAxeFxLooper.Size = New System.Drawing.Size(168, 22)
        Me.optMfcAxeFxLooper.TabIndex = 4
        Me.optMfcAxeFxLooper.Text = "Request Looper Modes"
        Me.optMfcAxeFxLooper.UseVisualStyleBackColor = True
        '
        'spnAxeFxTempo
        '
        Me.spnAxeFxTempo.Location = New System.Drawing.Point(261, 232)
        Me.spnAxeFxTempo.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.spnAxeFxTempo.Minimum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.spnAxeFxTempo.Name = "spnAxeFxTempo"
        Me.spnAxeFxTempo.Size = New System.Drawing.Size(54, 26)
        Me.spnAxeFxTempo.TabIndex = 6
        Me.spnAxeFxTempo.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'optMfcAxeFxTempoSet
        '
        Me.optMfcAxeFxTempoSet.AutoSize = True
        Me.optMfcAxeFxTempoSet.Location = New System.Drawing.Point(164, 232)
        Me.optMfcAxeFxTempoSet.Name = "optMfcAxeFxTempoSet"
        Me.optMfcAxeFxTempoSet.Size = New System.Drawing.Size(91, 22)
        Me.optMfcAxeFxTempoSet.TabIndex = 5
        Me.optMfcAxeFxTempoSet.Text = "Set Tempo"
        Me.optMfcAxeFxTempoSet.UseVisualStyleBackColor = True
        '
        'optMfcAxeFxTempoGet
        '
        Me.optMfcAxeFxTempoGet.AutoSize = True
        Me.optMfcAxeFxTempoGet.Location = New System.Drawing.Point(164, 120)
        Me.optMfcAxeFxTempoGet.Name = "optMfcAxeFxTempoGet"
        Me.optMfcAxeFxTempoGet.Size = New System.Drawing.Size(122, 22)
        Me.optMfcAxeFxTempoGet.TabIndex = 1
        Me.optMfcAxeFxTempoGet.Text = "Request Tempo"
        Me.optMfcAxeFxTempoGet.UseVisualStyleBackColor = True
        '
        'optMfcAxeFxScene
        '
        Me.optMfcAxeFxScene.AutoSize = True
        Me.optMfcAxeFxScene.Location = New System.Drawing.Point(164, 176)
        Me.optMfcAxeFxScene.Name = "optMfcAxeFxScene"
        Me.optMfcAxeFxScene.Size = New System.Drawing.Size(157, 22)
        Me.optMfcAxeFxScene.TabIndex = 3
        Me.optMfcAxeFxScene.Text = "Request Scene Name"
        Me.optMfcAxeFxScene.UseVisualStyleBackColor = True
        '
        'optMfcAxeFxPatch
        '
        Me.optMfcAxeFxPatch.AutoSize = True
        Me.optMfcAxeFxPatch.Checked = True
        Me.optMfcAxeFxPatch.Location = New System.Drawing.Point(164, 148)
        Me.optMfcAxeFxPatch.Name = "optMfcAxeFxPatch"
        Me.optMfcAxeFxPatch.Size = New System.Drawing.Size(160, 22)
        Me.optMfcAxeFxPatch.TabIndex = 2
        Me.optMfcAxeFxPatch.TabStop = True
        Me.optMfcAxeFxPatch.Text = "Request Preset Name"
        Me.optMfcAxeFxPatch.UseVisualStyleBackColor = True
        '
        'optMfcAxeFxBlock
        '
        Me.optMfcAxeFxBlock.AutoSize = True
        Me.optMfcAxeFxBlock.Location = New System.Drawing.Point(164, 92)
        Me.optMfcAxeFxBlock.Name = "optMfcAxeFxBlock"
        Me.optMfcAxeFxBlock.Size = New System.Drawing.Size(154, 22)
        Me.optMfcAxeFxBlock.TabIndex = 0
        Me.optMfcAxeFxBlock.Text = "Request Block States"
        Me.optMfcAxeFxBlock.UseVisualStyleBackColor = True
        '
        'labMsgSpace
        '
        Me.labMsgSpace.BackColor = System.Drawing.Color.Transparent
        Me.labMsgSpace.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMsgSpace.ForeColor = System.Drawing.Color.Black
        Me.labMsgSpace.Location = New System.Drawing.Point(585, 9)
        Me.labMsgSpace.Name = "labMsgSpace"
        Me.labMsgSpace.Size = New System.Drawing.Size(153, 22)
        Me.labMsgSpace.TabIndex = 1
        Me.labMsgSpace.Text = "255 bytes free"
        Me.labMsgSpace.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmMessages
        '
        Me.AcceptButton = Me.butOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(745, 485)
        Me.Controls.Add(Me.labMsgSpace)
        Me.Controls.Add(Me.tabMsg)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessages"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Message Editor"
        Me.tabMsg.ResumeLayout(False)
        Me.tabMIDI.ResumeLayout(False)
        Me.tabMsgMIDI.ResumeLayout(False)
        Me.tabMidiCC.ResumeLayout(False)
        Me.tabMidiCC.PerformLayout()
        CType(Me.spnCcChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnCcValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnCcNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMidiPC.ResumeLayout(False)
        Me.tabMidiPC.PerformLayout()
        CType(Me.spnPcLSB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPcMSB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPcChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPcNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMidiRPN.ResumeLayout(False)
        Me.tabMidiRPN.PerformLayout()
        CType(Me.spnRpnChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnRpnLsbData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnRpnMsbData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnRpnLsb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnRpnMsb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMidiSysEx.ResumeLayout(False)
        Me.tabMidiSysEx.PerformLayout()
        Me.pnlMidiSysEx.ResumeLayout(False)
        Me.pnlMidiSysEx.PerformLayout()
        CType(Me.spnSysExDec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMidiOther.ResumeLayout(False)
        Me.tabMidiOther.PerformLayout()
        CType(Me.spnOther1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnOther3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnOther2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMFC.ResumeLayout(False)
        Me.tabMsgMFC.ResumeLayout(False)
        Me.tabMfcPatch.ResumeLayout(False)
        Me.tabMfcPatch.PerformLayout()
        Me.tabMfcEffectStepper.ResumeLayout(False)
        Me.tabMfcEffectStepper.PerformLayout()
        Me.tabMfcPedal.ResumeLayout(False)
        Me.tabMfcPedal.PerformLayout()
        Me.tabMfcPage.ResumeLayout(False)
        Me.tabMfcPage.PerformLayout()
        CType(Me.spnPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMfcAxeFX.ResumeLayout(False)
        Me.tabMfcAxeFX.PerformLayout()
        CType(Me.spnAxeFxTempo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
