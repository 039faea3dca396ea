<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabBrowse = New System.Windows.Forms.TabControl()
        Me.tabMessages = New System.Windows.Forms.TabPage()
        Me.lvwMessages = New System.Windows.Forms.ListView()
        Me.colMsgItem = New System.Windows.Forms.ColumnHeader()
        Me.colMsgText = New System.Windows.Forms.ColumnHeader()
        Me.tabOverrideFsw = New System.Windows.Forms.TabPage()
        Me.lvwOverrideFsw = New System.Windows.Forms.ListView()
        Me.colOvrGroup = New System.Windows.Forms.ColumnHeader()
        Me.colOvrItem = New System.Windows.Forms.ColumnHeader()
        Me.colOvrText = New System.Windows.Forms.ColumnHeader()
        Me.tabFxAbbrevs = New System.Windows.Forms.TabPage()
        Me.lvwFxAbbrevs = New System.Windows.Forms.ListView()
        Me.colAbbrevSlot = New System.Windows.Forms.ColumnHeader()
        Me.colAbbrevChar = New System.Windows.Forms.ColumnHeader()
        Me.colAbbrevText = New System.Windows.Forms.ColumnHeader()
        Me.tabFxGroups = New System.Windows.Forms.TabPage()
        Me.lvwFxGroups = New System.Windows.Forms.ListView()
        Me.colGroupName = New System.Windows.Forms.ColumnHeader()
        Me.colGroupLed = New System.Windows.Forms.ColumnHeader()
        Me.colGroupEffect = New System.Windows.Forms.ColumnHeader()
        Me.tabMidiCc = New System.Windows.Forms.TabPage()
        Me.lvwMidiCc = New System.Windows.Forms.ListView()
        Me.colCcNumber = New System.Windows.Forms.ColumnHeader()
        Me.colCcChannel = New System.Windows.Forms.ColumnHeader()
        Me.colCcUse = New System.Windows.Forms.ColumnHeader()
        Me.colCcName = New System.Windows.Forms.ColumnHeader()
        Me.labInfo = New System.Windows.Forms.Label()
        Me.lstMsgDecode = New System.Windows.Forms.ListBox()
        Me.butGoTo = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.tabBrowse.SuspendLayout()
        Me.tabMessages.SuspendLayout()
        Me.tabOverrideFsw.SuspendLayout()
        Me.tabFxAbbrevs.SuspendLayout()
        Me.tabFxGroups.SuspendLayout()
        Me.tabMidiCc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBrowse
        '
        Me.tabBrowse.Controls.Add(Me.tabMessages)
        Me.tabBrowse.Controls.Add(Me.tabOverrideFsw)
        Me.tabBrowse.Controls.Add(Me.tabFxAbbrevs)
        Me.tabBrowse.Controls.Add(Me.tabFxGroups)
        Me.tabBrowse.Controls.Add(Me.tabMidiCc)
        Me.tabBrowse.Location = New System.Drawing.Point(12, 12)
        Me.tabBrowse.Name = "tabBrowse"
        Me.tabBrowse.SelectedIndex = 0
        Me.tabBrowse.Size = New System.Drawing.Size(776, 420)
        Me.tabBrowse.TabIndex = 0
        '
        'tabMessages
        '
        Me.tabMessages.Controls.Add(Me.lvwMessages)
        Me.tabMessages.Location = New System.Drawing.Point(4, 27)
        Me.tabMessages.Name = "tabMessages"
        Me.tabMessages.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMessages.Size = New System.Drawing.Size(768, 389)
        Me.tabMessages.TabIndex = 0
        Me.tabMessages.Text = "Messages"
        Me.tabMessages.UseVisualStyleBackColor = True
        '
        'lvwMessages
        '
        Me.lvwMessages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMsgItem, Me.colMsgText})
        Me.lvwMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMessages.FullRowSelect = True
        Me.lvwMessages.HideSelection = False
        Me.lvwMessages.MultiSelect = False
        Me.lvwMessages.Name = "lvwMessages"
        Me.lvwMessages.TabIndex = 0
        Me.lvwMessages.UseCompatibleStateImageBehavior = False
        Me.lvwMessages.View = System.Windows.Forms.View.Details
        '
        'colMsgItem
        '
        Me.colMsgItem.Text = "Sent by"
        Me.colMsgItem.Width = 220
        '
        'colMsgText
        '
        Me.colMsgText.Text = "Message"
        Me.colMsgText.Width = 520
        '
        'tabOverrideFsw
        '
        Me.tabOverrideFsw.Controls.Add(Me.lvwOverrideFsw)
        Me.tabOverrideFsw.Location = New System.Drawing.Point(4, 27)
        Me.tabOverrideFsw.Name = "tabOverrideFsw"
        Me.tabOverrideFsw.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOverrideFsw.Size = New System.Drawing.Size(768, 389)
        Me.tabOverrideFsw.TabIndex = 1
        Me.tabOverrideFsw.Text = "Footswitch Overrides"
        Me.tabOverrideFsw.UseVisualStyleBackColor = True
        '
        'lvwOverrideFsw
        '
        Me.lvwOverrideFsw.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colOvrGroup, Me.colOvrItem, Me.colOvrText})
        Me.lvwOverrideFsw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOverrideFsw.FullRowSelect = True
        Me.lvwOverrideFsw.HideSelection = False
        Me.lvwOverrideFsw.MultiSelect = False
        Me.lvwOverrideFsw.Name = "lvwOverrideFsw"
        Me.lvwOverrideFsw.TabIndex = 0
        Me.lvwOverrideFsw.UseCompatibleStateImageBehavior = False
        Me.lvwOverrideFsw.View = System.Windows.Forms.View.Details
        '
        'colOvrGroup
        '
        Me.colOvrGroup.Text = "Override"
        Me.colOvrGroup.Width = 100
        '
        'colOvrItem
        '
        Me.colOvrItem.Text = "Where"
        Me.colOvrItem.Width = 240
        '
        'colOvrText
        '
        Me.colOvrText.Text = "Function"
        Me.colOvrText.Width = 400
        '
        'tabFxAbbrevs
        '
        Me.tabFxAbbrevs.Controls.Add(Me.lvwFxAbbrevs)
        Me.tabFxAbbrevs.Location = New System.Drawing.Point(4, 27)
        Me.tabFxAbbrevs.Name = "tabFxAbbrevs"
        Me.tabFxAbbrevs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFxAbbrevs.Size = New System.Drawing.Size(768, 389)
        Me.tabFxAbbrevs.TabIndex = 2
        Me.tabFxAbbrevs.Text = "Effect Abbreviations"
        Me.tabFxAbbrevs.UseVisualStyleBackColor = True
        '
        'lvwFxAbbrevs
        '
        Me.lvwFxAbbrevs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAbbrevSlot, Me.colAbbrevChar, Me.colAbbrevText})
        Me.lvwFxAbbrevs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFxAbbrevs.FullRowSelect = True
        Me.lvwFxAbbrevs.HideSelection = False
        Me.lvwFxAbbrevs.MultiSelect = False
        Me.lvwFxAbbrevs.Name = "lvwFxAbbrevs"
        Me.lvwFxAbbrevs.TabIndex = 0
        Me.lvwFxAbbrevs.UseCompatibleStateImageBehavior = False
        Me.lvwFxAbbrevs.View = System.Windows.Forms.View.Details
        '
        'colAbbrevSlot
        '
        Me.colAbbrevSlot.Text = "LCD Position"
        Me.colAbbrevSlot.Width = 160
        '
        'colAbbrevChar
        '
        Me.colAbbrevChar.Text = "Abbrev"
        Me.colAbbrevChar.Width = 80
        '
        'colAbbrevText
        '
        Me.colAbbrevText.Text = "Effect or Group"
        Me.colAbbrevText.Width = 500
        '
        'tabFxGroups
        '
        Me.tabFxGroups.Controls.Add(Me.lvwFxGroups)
        Me.tabFxGroups.Location = New System.Drawing.Point(4, 27)
        Me.tabFxGroups.Name = "tabFxGroups"
        Me.tabFxGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFxGroups.Size = New System.Drawing.Size(768, 389)
        Me.tabFxGroups.TabIndex = 3
        Me.tabFxGroups.Text = "Effect Groups"
        Me.tabFxGroups.UseVisualStyleBackColor = True
        '
        'lvwFxGroups
        '
        Me.lvwFxGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colGroupName, Me.colGroupLed, Me.colGroupEffect})
        Me.lvwFxGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFxGroups.FullRowSelect = True
        Me.lvwFxGroups.HideSelection = False
        Me.lvwFxGroups.MultiSelect = False
        Me.lvwFxGroups.Name = "lvwFxGroups"
        Me.lvwFxGroups.TabIndex = 0
        Me.lvwFxGroups.UseCompatibleStateImageBehavior = False
        Me.lvwFxGroups.View = System.Windows.Forms.View.Details
        '
        'colGroupName
        '
        Me.colGroupName.Text = "Group"
        Me.colGroupName.Width = 120
        '
        'colGroupLed
        '
        Me.colGroupLed.Text = "LED Colour"
        Me.colGroupLed.Width = 120
        '
        'colGroupEffect
        '
        Me.colGroupEffect.Text = "Effect"
        Me.colGroupEffect.Width = 500
        '
        'tabMidiCc
        '
        Me.tabMidiCc.Controls.Add(Me.lvwMidiCc)
        Me.tabMidiCc.Location = New System.Drawing.Point(4, 27)
        Me.tabMidiCc.Name = "tabMidiCc"
        Me.tabMidiCc.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMidiCc.Size = New System.Drawing.Size(768, 389)
        Me.tabMidiCc.TabIndex = 4
        Me.tabMidiCc.Text = "MIDI CC Numbers"
        Me.tabMidiCc.UseVisualStyleBackColor = True
        '
        'lvwMidiCc
        '
        Me.lvwMidiCc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCcNumber, Me.colCcChannel, Me.colCcUse, Me.colCcName})
        Me.lvwMidiCc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMidiCc.FullRowSelect = True
        Me.lvwMidiCc.HideSelection = False
        Me.lvwMidiCc.MultiSelect = False
        Me.lvwMidiCc.Name = "lvwMidiCc"
        Me.lvwMidiCc.TabIndex = 0
        Me.lvwMidiCc.UseCompatibleStateImageBehavior = False
        Me.lvwMidiCc.View = System.Windows.Forms.View.Details
        '
        'colCcNumber
        '
        Me.colCcNumber.Text = "CC"
        Me.colCcNumber.Width = 60
        '
        'colCcChannel
        '
        Me.colCcChannel.Text = "Channel"
        Me.colCcChannel.Width = 80
        '
        'colCcUse
        '
        Me.colCcUse.Text = "Used by"
        Me.colCcUse.Width = 160
        '
        'colCcName
        '
        Me.colCcName.Text = "Name"
        Me.colCcName.Width = 440
        '
        'labInfo
        '
        Me.labInfo.BackColor = System.Drawing.Color.Transparent
        Me.labInfo.Location = New System.Drawing.Point(13, 445)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(570, 25)
        Me.labInfo.TabIndex = 1
        Me.labInfo.Text = "Double-click a row to go to it."
        '
        'lstMsgDecode
        '
        Me.lstMsgDecode.FormattingEnabled = True
        Me.lstMsgDecode.ItemHeight = 18
        Me.lstMsgDecode.Location = New System.Drawing.Point(13, 445)
        Me.lstMsgDecode.Name = "lstMsgDecode"
        Me.lstMsgDecode.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstMsgDecode.Size = New System.Drawing.Size(120, 22)
        Me.lstMsgDecode.TabIndex = 4
        Me.lstMsgDecode.TabStop = False
        Me.lstMsgDecode.Visible = False
        '
        'butGoTo
        '
        Me.butGoTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butGoTo.Enabled = False
        Me.butGoTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butGoTo.ForeColor = System.Drawing.Color.Black
        Me.butGoTo.Location = New System.Drawing.Point(602, 441)
        Me.butGoTo.Name = "butGoTo"
        Me.butGoTo.Size = New System.Drawing.Size(90, 31)
        Me.butGoTo.TabIndex = 2
        Me.butGoTo.Text = "Go To"
        Me.butGoTo.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(698, 441)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 31)
        Me.butCancel.TabIndex = 3
        Me.butCancel.Text = "Close"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'frmBrowse
        '
        Me.AcceptButton = Me.butGoTo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(800, 484)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butGoTo)
        Me.Controls.Add(Me.labInfo)
        Me.Controls.Add(Me.lstMsgDecode)
        Me.Controls.Add(Me.tabBrowse)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBrowse"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings Browser"
        Me.tabBrowse.ResumeLayout(False)
        Me.tabMessages.ResumeLayout(False)
        Me.tabOverrideFsw.ResumeLayout(False)
        Me.tabFxAbbrevs.ResumeLayout(False)
        Me.tabFxGroups.ResumeLayout(False)
        Me.tabMidiCc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabBrowse As System.Windows.Forms.TabControl
    Friend WithEvents tabMessages As System.Windows.Forms.TabPage
    Friend WithEvents lvwMessages As System.Windows.Forms.ListView
    Friend WithEvents colMsgItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMsgText As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabOverrideFsw As System.Windows.Forms.TabPage
    Friend WithEvents lvwOverrideFsw As System.Windows.Forms.ListView
    Friend WithEvents colOvrGroup As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOvrItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOvrText As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabFxAbbrevs As System.Windows.Forms.TabPage
    Friend WithEvents lvwFxAbbrevs As System.Windows.Forms.ListView
    Friend WithEvents colAbbrevSlot As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAbbrevChar As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAbbrevText As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabFxGroups As System.Windows.Forms.TabPage
    Friend WithEvents lvwFxGroups As System.Windows.Forms.ListView
    Friend WithEvents colGroupName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGroupLed As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGroupEffect As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabMidiCc As System.Windows.Forms.TabPage
    Friend WithEvents lvwMidiCc As System.Windows.Forms.ListView
    Friend WithEvents colCcNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCcChannel As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCcUse As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCcName As System.Windows.Forms.ColumnHeader
    Friend WithEvents labInfo As System.Windows.Forms.Label
    Friend WithEvents lstMsgDecode As System.Windows.Forms.ListBox
    Friend WithEvents butGoTo As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
End Class
