<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsgBox))
        Me.mnuMsgCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAllHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.labIcon = New System.Windows.Forms.Label()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.butMsg1 = New System.Windows.Forms.Button()
        Me.butMsg2 = New System.Windows.Forms.Button()
        Me.butMsg3 = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.mnuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.htmMsg = New System.Windows.Forms.WebBrowser()
        Me.pnlMask = New System.Windows.Forms.Panel()
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stbMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.timCountdown = New System.Windows.Forms.Timer(Me.components)
        Me.chkPrompt = New System.Windows.Forms.CheckBox()
        Me.mnuMsgCopy.SuspendLayout()
        Me.mnuEdit.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMsgCopy
        '
        Me.mnuMsgCopy.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMsgCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyHtml, Me.ToolStripMenuItem3, Me.mnuSelectAllHtml})
        Me.mnuMsgCopy.Name = "mnuContext"
        Me.mnuMsgCopy.Size = New System.Drawing.Size(181, 76)
        '
        'mnuCopyHtml
        '
        Me.mnuCopyHtml.Name = "mnuCopyHtml"
        Me.mnuCopyHtml.ShowShortcutKeys = False
        Me.mnuCopyHtml.Size = New System.Drawing.Size(180, 22)
        Me.mnuCopyHtml.Text = "&Copy"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        'mnuSelectAllHtml
        '
        Me.mnuSelectAllHtml.Name = "mnuSelectAllHtml"
        Me.mnuSelectAllHtml.ShowShortcutKeys = False
        Me.mnuSelectAllHtml.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectAllHtml.Text = "Select &All"
        '
        'labIcon
        '
        Me.labIcon.ImageList = Me.imgIcons
        Me.labIcon.Location = New System.Drawing.Point(13, 31)
        Me.labIcon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labIcon.Name = "labIcon"
        Me.labIcon.Size = New System.Drawing.Size(48, 48)
        Me.labIcon.TabIndex = 6
        Me.labIcon.Text = "icon"
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIcons.Images.SetKeyName(0, "Edit_48.ico")
        Me.imgIcons.Images.SetKeyName(1, "Error_48.ico")
        Me.imgIcons.Images.SetKeyName(2, "Question_48.ico")
        Me.imgIcons.Images.SetKeyName(3, "Warning_48.ico")
        Me.imgIcons.Images.SetKeyName(4, "Info_48.ico")
        '
        'butMsg1
        '
        Me.butMsg1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMsg1.Location = New System.Drawing.Point(82, 102)
        Me.butMsg1.Margin = New System.Windows.Forms.Padding(4)
        Me.butMsg1.Name = "butMsg1"
        Me.butMsg1.Size = New System.Drawing.Size(84, 32)
        Me.butMsg1.TabIndex = 1
        Me.butMsg1.Tag = "1"
        Me.butMsg1.Text = "Button1"
        Me.butMsg1.UseVisualStyleBackColor = True
        Me.butMsg1.Visible = False
        '
        'butMsg2
        '
        Me.butMsg2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMsg2.Location = New System.Drawing.Point(174, 102)
        Me.butMsg2.Margin = New System.Windows.Forms.Padding(4)
        Me.butMsg2.Name = "butMsg2"
        Me.butMsg2.Size = New System.Drawing.Size(84, 32)
        Me.butMsg2.TabIndex = 2
        Me.butMsg2.Tag = "2"
        Me.butMsg2.Text = "Button2"
        Me.butMsg2.UseVisualStyleBackColor = True
        Me.butMsg2.Visible = False
        '
        'butMsg3
        '
        Me.butMsg3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butMsg3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butMsg3.Location = New System.Drawing.Point(266, 102)
        Me.butMsg3.Margin = New System.Windows.Forms.Padding(4)
        Me.butMsg3.Name = "butMsg3"
        Me.butMsg3.Size = New System.Drawing.Size(84, 32)
        Me.butMsg3.TabIndex = 3
        Me.butMsg3.Tag = "3"
        Me.butMsg3.Text = "OK"
        Me.butMsg3.UseVisualStyleBackColor = True
        '
        'txtInput
        '
        Me.txtInput.ContextMenuStrip = Me.mnuEdit
        Me.txtInput.Location = New System.Drawing.Point(0, 0)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(100, 26)
        Me.txtInput.TabIndex = 0
        Me.txtInput.Visible = False
        '
        'mnuEdit
        '
        Me.mnuEdit.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.ToolStripMenuItem2, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.ToolStripMenuItem4, Me.mnuEditSelectAll})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(127, 148)
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEditUndo.ShowShortcutKeys = False
        Me.mnuEditUndo.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditUndo.Text = "&Undo"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(123, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShowShortcutKeys = False
        Me.mnuEditCut.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditCut.Text = "&Cut"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShowShortcutKeys = False
        Me.mnuEditCopy.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditCopy.Text = "C&opy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShowShortcutKeys = False
        Me.mnuEditPaste.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditDelete.Text = "&Delete"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(123, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShowShortcutKeys = False
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(126, 22)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'htmMsg
        '
        Me.htmMsg.AllowNavigation = False
        Me.htmMsg.ContextMenuStrip = Me.mnuMsgCopy
        Me.htmMsg.IsWebBrowserContextMenuEnabled = False
        Me.htmMsg.Location = New System.Drawing.Point(82, 31)
        Me.htmMsg.MinimumSize = New System.Drawing.Size(20, 20)
        Me.htmMsg.Name = "htmMsg"
        Me.htmMsg.ScriptErrorsSuppressed = True
        Me.htmMsg.Size = New System.Drawing.Size(268, 60)
        Me.htmMsg.TabIndex = 4
        Me.htmMsg.WebBrowserShortcutsEnabled = False
        '
        'pnlMask
        '
        Me.pnlMask.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMask.Location = New System.Drawing.Point(198, 9)
        Me.pnlMask.Name = "pnlMask"
        Me.pnlMask.Size = New System.Drawing.Size(41, 70)
        Me.pnlMask.TabIndex = 7
        Me.pnlMask.Visible = False
        '
        'stbMain
        '
        Me.stbMain.BackColor = System.Drawing.SystemColors.Control
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMessage})
        Me.stbMain.Location = New System.Drawing.Point(0, 125)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Size = New System.Drawing.Size(368, 22)
        Me.stbMain.SizingGrip = False
        Me.stbMain.TabIndex = 8
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMessage
        '
        Me.stbMessage.Name = "stbMessage"
        Me.stbMessage.Size = New System.Drawing.Size(69, 17)
        Me.stbMessage.Text = "stbMessage"
        '
        'timCountdown
        '
        Me.timCountdown.Interval = 1000
        '
        'chkPrompt
        '
        Me.chkPrompt.AutoSize = True
        Me.chkPrompt.Location = New System.Drawing.Point(12, 97)
        Me.chkPrompt.Name = "chkPrompt"
        Me.chkPrompt.Size = New System.Drawing.Size(94, 22)
        Me.chkPrompt.TabIndex = 5
        Me.chkPrompt.Text = "chkPrompt"
        Me.chkPrompt.UseVisualStyleBackColor = True
        '
        'frmMsgBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.butMsg3
        Me.ClientSize = New System.Drawing.Size(368, 147)
        Me.Controls.Add(Me.pnlMask)
        Me.Controls.Add(Me.chkPrompt)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.htmMsg)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.butMsg3)
        Me.Controls.Add(Me.butMsg2)
        Me.Controls.Add(Me.butMsg1)
        Me.Controls.Add(Me.labIcon)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message"
        Me.mnuMsgCopy.ResumeLayout(False)
        Me.mnuEdit.ResumeLayout(False)
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labIcon As Label
    Friend WithEvents butMsg1 As Button
    Friend WithEvents butMsg2 As Button
    Friend WithEvents butMsg3 As Button
    Friend WithEvents imgIcons As ImageList
    Friend WithEvents txtInput As TextBox
    Friend WithEvents mnuMsgCopy As ContextMenuStrip
    Friend WithEvents mnuCopyHtml As ToolStripMenuItem
    Friend WithEvents mnuEdit As ContextMenuStrip
    Friend WithEvents mnuEditUndo As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuEditCut As ToolStripMenuItem
    Friend WithEvents mnuEditCopy As ToolStripMenuItem
    Friend WithEvents mnuEditPaste As ToolStripMenuItem
    Friend WithEvents mnuEditSelectAll As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents mnuSelectAllHtml As ToolStripMenuItem
    Friend WithEvents htmMsg As WebBrowser
    Friend WithEvents pnlMask As Panel
    Friend WithEvents stbMain As StatusStrip
    Friend WithEvents stbMessage As ToolStripStatusLabel
    Friend WithEvents timCountdown As Timer
    Friend WithEvents chkPrompt As CheckBox
    Friend WithEvents mnuEditDelete As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripSeparator
End Class
