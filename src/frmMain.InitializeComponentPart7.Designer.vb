Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Me.tabSetLists.Controls.Add(Me.Panel5)
        Me.tabSetLists.Controls.Add(Me.Panel4)
        Me.tabSetLists.Controls.Add(Me.Panel2)
        Me.tabSetLists.Location = New System.Drawing.Point(4, 27)
        Me.tabSetLists.Name = "tabSetLists"
        Me.tabSetLists.Size = New System.Drawing.Size(1075, 546)
        Me.tabSetLists.TabIndex = 8
        Me.tabSetLists.Text = "  Set Lists  "
        '
        'RoundedLabel1
        '
        Me.RoundedLabel1.AutoEllipsis = True
        Me.RoundedLabel1.BackColor = System.Drawing.Color.Transparent
        Me.RoundedLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedLabel1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundedLabel1.ForeColor = System.Drawing.Color.White
        Me.RoundedLabel1.Location = New System.Drawing.Point(853, 128)
        Me.RoundedLabel1.Name = "RoundedLabel1"
        Me.RoundedLabel1.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RoundedLabel1.RoundedBorderColor = System.Drawing.Color.Black
        Me.RoundedLabel1.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.RoundedLabel1.RoundedOpacity = CType(255, Byte)
        Me.RoundedLabel1.RoundedRadius = 6
        Me.RoundedLabel1.Size = New System.Drawing.Size(110, 32)
        Me.RoundedLabel1.TabIndex = 73
        Me.RoundedLabel1.Tag = "2"
        Me.RoundedLabel1.Text = "Overdrive"
        Me.RoundedLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RoundedLabel1.UseCompatibleTextRendering = True
        Me.RoundedLabel1.UseMnemonic = False
        '
        'RoundedLabel2
        '
        Me.RoundedLabel2.AutoEllipsis = True
        Me.RoundedLabel2.BackColor = System.Drawing.Color.Transparent
        Me.RoundedLabel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RoundedLabel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundedLabel2.ForeColor = System.Drawing.Color.White
        Me.RoundedLabel2.Location = New System.Drawing.Point(853, 74)
        Me.RoundedLabel2.Name = "RoundedLabel2"
        Me.RoundedLabel2.RoundedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RoundedLabel2.RoundedBorderColor = System.Drawing.Color.Black
        Me.RoundedLabel2.RoundedBorderWidth = MFC_Edit.RoundedLabel.BorderWidthEnum.None
        Me.RoundedLabel2.RoundedOpacity = CType(255, Byte)
        Me.RoundedLabel2.RoundedRadius = 6
        Me.RoundedLabel2.Size = New System.Drawing.Size(110, 32)
        Me.RoundedLabel2.TabIndex = 72
        Me.RoundedLabel2.Tag = "8"
        Me.RoundedLabel2.Text = "Patch 2"
        Me.RoundedLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RoundedLabel2.UseCompatibleTextRendering = True
        Me.RoundedLabel2.UseMnemonic = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Panel5.Controls.Add(Me.ListBox4)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Button10)
        Me.Panel5.Controls.Add(Me.Button11)
        Me.Panel5.Controls.Add(Me.Button12)
        Me.Panel5.Location = New System.Drawing.Point(452, 37)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(147, 470)
        Me.Panel5.TabIndex = 71
        '
        'ListBox4
        '
        Me.ListBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ListBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox4.ForeColor = System.Drawing.Color.Black
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 18
        Me.ListBox4.Location = New System.Drawing.Point(5, 69)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(139, 288)
        Me.ListBox4.Sorted = True
        Me.ListBox4.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Section"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Location = New System.Drawing.Point(23, 369)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(100, 31)
        Me.Button10.TabIndex = 5
        Me.Button10.Text = "Add"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button11.FlatAppearance.BorderSize = 0
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(23, 399)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(100, 31)
        Me.Button11.TabIndex = 6
        Me.Button11.Text = "Rename"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button12.Enabled = False
        Me.Button12.FlatAppearance.BorderSize = 0
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.Location = New System.Drawing.Point(23, 429)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(100, 31)
        Me.Button12.TabIndex = 7
        Me.Button12.Text = "Remove"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Panel4.Controls.Add(Me.ListBox2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Button7)
        Me.Panel4.Controls.Add(Me.Button8)
        Me.Panel4.Controls.Add(Me.Button9)
        Me.Panel4.Location = New System.Drawing.Point(259, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(147, 470)
        Me.Panel4.TabIndex = 71
        '
        'ListBox2
        '
        Me.ListBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox2.ForeColor = System.Drawing.Color.Black
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 18
        Me.ListBox2.Location = New System.Drawing.Point(5, 69)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(139, 288)
        Me.ListBox2.Sorted = True
        Me.ListBox2.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Song"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(23, 369)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(100, 31)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Add"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(23, 399)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(100, 31)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "Rename"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button9.Enabled = False
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(23, 429)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(100, 31)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "Remove"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Location = New System.Drawing.Point(42, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(147, 470)
        Me.Panel2.TabIndex = 69
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox1.ForeColor = System.Drawing.Color.Black
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 18
        Me.ListBox1.Location = New System.Drawing.Point(5, 69)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(139, 288)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 18)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Show"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(23, 369)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 31)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Add"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(23, 399)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 31)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Rename"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Button3.Enabled = False
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(23, 429)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 31)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "Remove"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.labNotes)
        Me.tabNotes.Controls.Add(Me.txtNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 27)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(1075, 546)
        Me.tabNotes.TabIndex = 9
        Me.tabNotes.Text = "  Notepad  "
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'labNotes
        '
        Me.labNotes.AutoSize = True
        Me.labNotes.BackColor = System.Drawing.SystemColors.Window
        Me.labNotes.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNotes.ForeColor = System.Drawing.Color.Silver
        Me.labNotes.Location = New System.Drawing.Point(7, 3)
        Me.labNotes.Name = "labNotes"
        Me.labNotes.Size = New System.Drawing.Size(606, 18)
        Me.labNotes.TabIndex = 4
        Me.labNotes.Text = "These notes are saved in a separate text file, with the same name and location as" & _
    " your settings file."
        Me.ToolTip.SetToolTip(Me.labNotes, "You can also view and edit this file on its own in Notepad.")
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AcceptsTab = True
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNotes.ContextMenuStrip = Me.mnuNotesEdit
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(1075, 546)
        Me.txtNotes.TabIndex = 0
        '
        'mnuNotesEdit
        '
        Me.mnuNotesEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNotesUndo, Me.ToolStripMenuItem8, Me.mnuNotesCut, Me.mnuNotesCopy, Me.mnuNotesPaste, Me.mnuNotesDelete, Me.ToolStripMenuItem10, Me.mnuNotesSelectAll})
        Me.mnuNotesEdit.Name = "mnuNotesEdit"
        Me.mnuNotesEdit.Size = New System.Drawing.Size(123, 148)
        '
        'mnuNotesUndo
        '
        Me.mnuNotesUndo.Name = "mnuNotesUndo"
        Me.mnuNotesUndo.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesUndo.Text = "&Undo"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(119, 6)
        '
        'mnuNotesCut
        '
        Me.mnuNotesCut.Name = "mnuNotesCut"
        Me.mnuNotesCut.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesCut.Text = "Cu&t"
        '
        'mnuNotesCopy
        '
        Me.mnuNotesCopy.Name = "mnuNotesCopy"
        Me.mnuNotesCopy.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesCopy.Text = "&Copy"
        '
        'mnuNotesPaste
        '
        Me.mnuNotesPaste.Name = "mnuNotesPaste"
        Me.mnuNotesPaste.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesPaste.Text = "&Paste"
        '
        'mnuNotesDelete
        '
        Me.mnuNotesDelete.Name = "mnuNotesDelete"
        Me.mnuNotesDelete.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesDelete.Text = "&Delete"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(119, 6)
        '
        'mnuNotesSelectAll
        '
        Me.mnuNotesSelectAll.Name = "mnuNotesSelectAll"
        Me.mnuNotesSelectAll.Size = New System.Drawing.Size(122, 22)
        Me.mnuNotesSelectAll.Text = "Select &All"
        '
        'mnuFswB
        '
        Me.mnuFswB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuFswB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTitleB, Me.mnuFswPatch2nd, Me.mnuFswEffect2nd, Me.mnuFswStepper2nd, Me.mnuFswBank2nd, Me.mnuFswPage2nd, Me.ToolStripMenuItem3, Me.mnuFswNone2nd, Me.mnuFswRemoveOverride2nd, Me.ToolStripMenuItem1, Me.mnuFswView2nd, Me.mnuFswNull2nd})
        Me.mnuFswB.Name = "mnuFsw"
        Me.mnuFswB.Size = New System.Drawing.Size(166, 236)
        '
        'mnuTitleB
        '
        Me.mnuTitleB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTitleB.Name = "mnuTitleB"
        Me.mnuTitleB.Size = New System.Drawing.Size(165, 22)
        Me.mnuTitleB.Tag = "TITLE"
        Me.mnuTitleB.Text = "Title"
        '
        'mnuFswPatch2nd
        '
        Me.mnuFswPatch2nd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswPatch2nd0, Me.mnuFswPatch2nd1, Me.mnuFswPatch2nd2, Me.mnuFswPatch2nd3, Me.mnuFswPatch2nd4, Me.mnuFswPatch2nd5, Me.mnuFswPatch2nd6, Me.mnuFswPatch2nd7, Me.mnuFswPatch2nd8, Me.mnuFswPatch2nd9, Me.mnuFswPatch2ndSep1, Me.mnuFswPatch2ndBankPatch, Me.mnuFswPatch2ndSep2, Me.mnuFswPatch2ndUp, Me.mnuFswPatch2ndDown, Me.mnuFswPatch2ndBacktrack, Me.mnuFswPatch2ndReset})
        Me.mnuFswPatch2nd.Name = "mnuFswPatch2nd"
        Me.mnuFswPatch2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswPatch2nd.Text = "Patch"
        '
        'mnuFswPatch2nd0
        '
        Me.mnuFswPatch2nd0.Name = "mnuFswPatch2nd0"
        Me.mnuFswPatch2nd0.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd0.Tag = "0"
        Me.mnuFswPatch2nd0.Text = "Patch 0"
        '
        'mnuFswPatch2nd1
        '
        Me.mnuFswPatch2nd1.Name = "mnuFswPatch2nd1"
        Me.mnuFswPatch2nd1.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd1.Tag = "1"
        Me.mnuFswPatch2nd1.Text = "Patch 1"
        '
        'mnuFswPatch2nd2
        '
        Me.mnuFswPatch2nd2.Name = "mnuFswPatch2nd2"
        Me.mnuFswPatch2nd2.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd2.Tag = "2"
        Me.mnuFswPatch2nd2.Text = "Patch 2"
        '
        'mnuFswPatch2nd3
        '
        Me.mnuFswPatch2nd3.Name = "mnuFswPatch2nd3"
        Me.mnuFswPatch2nd3.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd3.Tag = "3"
        Me.mnuFswPatch2nd3.Text = "Patch 3"
        '
        'mnuFswPatch2nd4
        '
        Me.mnuFswPatch2nd4.Name = "mnuFswPatch2nd4"
        Me.mnuFswPatch2nd4.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd4.Tag = "4"
        Me.mnuFswPatch2nd4.Text = "Patch 4"
        '
        'mnuFswPatch2nd5
        '
        Me.mnuFswPatch2nd5.Name = "mnuFswPatch2nd5"
        Me.mnuFswPatch2nd5.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd5.Tag = "5"
        Me.mnuFswPatch2nd5.Text = "Patch 5"
        '
        'mnuFswPatch2nd6
        '
        Me.mnuFswPatch2nd6.Name = "mnuFswPatch2nd6"
        Me.mnuFswPatch2nd6.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd6.Tag = "6"
        Me.mnuFswPatch2nd6.Text = "Patch 6"
        '
        'mnuFswPatch2nd7
        '
        Me.mnuFswPatch2nd7.Name = "mnuFswPatch2nd7"
        Me.mnuFswPatch2nd7.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd7.Tag = "7"
        Me.mnuFswPatch2nd7.Text = "Patch 7"
        '
        'mnuFswPatch2nd8
        '
        Me.mnuFswPatch2nd8.Name = "mnuFswPatch2nd8"
        Me.mnuFswPatch2nd8.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd8.Tag = "8"
        Me.mnuFswPatch2nd8.Text = "Patch 8"
        '
        'mnuFswPatch2nd9
        '
        Me.mnuFswPatch2nd9.Name = "mnuFswPatch2nd9"
        Me.mnuFswPatch2nd9.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2nd9.Tag = "9"
        Me.mnuFswPatch2nd9.Text = "Patch 9"
        '
        'mnuFswPatch2ndSep1
        '
        Me.mnuFswPatch2ndSep1.Name = "mnuFswPatch2ndSep1"
        Me.mnuFswPatch2ndSep1.Size = New System.Drawing.Size(155, 6)
        '
        'mnuFswPatch2ndBankPatch
        '
        Me.mnuFswPatch2ndBankPatch.Name = "mnuFswPatch2ndBankPatch"
        Me.mnuFswPatch2ndBankPatch.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2ndBankPatch.Tag = "BankPatch"
        Me.mnuFswPatch2ndBankPatch.Text = "Bank && Patch ..."
        '
        'mnuFswPatch2ndSep2
        '
        Me.mnuFswPatch2ndSep2.Name = "mnuFswPatch2ndSep2"
        Me.mnuFswPatch2ndSep2.Size = New System.Drawing.Size(155, 6)
        '
        'mnuFswPatch2ndUp
        '
        Me.mnuFswPatch2ndUp.Name = "mnuFswPatch2ndUp"
        Me.mnuFswPatch2ndUp.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2ndUp.Tag = "1"
        Me.mnuFswPatch2ndUp.Text = "Patch Up"
        '
        'mnuFswPatch2ndDown
        '
        Me.mnuFswPatch2ndDown.Name = "mnuFswPatch2ndDown"
        Me.mnuFswPatch2ndDown.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2ndDown.Tag = "0"
        Me.mnuFswPatch2ndDown.Text = "Patch Down"
        '
        'mnuFswPatch2ndBacktrack
        '
        Me.mnuFswPatch2ndBacktrack.Name = "mnuFswPatch2ndBacktrack"
        Me.mnuFswPatch2ndBacktrack.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2ndBacktrack.Tag = "2"
        Me.mnuFswPatch2ndBacktrack.Text = "Backtrack"
        '
        'mnuFswPatch2ndReset
        '
        Me.mnuFswPatch2ndReset.Name = "mnuFswPatch2ndReset"
        Me.mnuFswPatch2ndReset.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2ndReset.Tag = "3"
        Me.mnuFswPatch2ndReset.Text = "Reset"
        '
        'mnuFswEffect2nd
        '
        Me.mnuFswEffect2nd.Name = "mnuFswEffect2nd"
        Me.mnuFswEffect2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswEffect2nd.Text = "Effect ..."
        '
        'mnuFswStepper2nd
        '
        Me.mnuFswStepper2nd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswStepper2ndUp, Me.mnuFswStepper2ndDown})
        Me.mnuFswStepper2nd.Name = "mnuFswStepper2nd"
        Me.mnuFswStepper2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswStepper2nd.Text = "Stepper"
        '
        'mnuFswStepper2ndUp
        '
        Me.mnuFswStepper2ndUp.Name = "mnuFswStepper2ndUp"
        Me.mnuFswStepper2ndUp.Size = New System.Drawing.Size(117, 22)
        Me.mnuFswStepper2ndUp.Tag = "Stepper"
        Me.mnuFswStepper2ndUp.Text = "Up ..."
        '
        'mnuFswStepper2ndDown
        '
        Me.mnuFswStepper2ndDown.Name = "mnuFswStepper2ndDown"
        Me.mnuFswStepper2ndDown.Size = New System.Drawing.Size(117, 22)
        Me.mnuFswStepper2ndDown.Tag = "Stepper"
        Me.mnuFswStepper2ndDown.Text = "Down ..."
        '
        'mnuFswBank2nd
        '
        Me.mnuFswBank2nd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBank2ndA, Me.mnuBank2ndB, Me.mnuBank2ndC, Me.mnuBank2ndD, Me.mnuBank2ndE, Me.mnuBank2ndF, Me.mnuBank2ndG, Me.mnuBank2ndH, Me.mnuBank2ndI, Me.mnuBank2ndJ, Me.mnuBank2ndK, Me.mnuBank2ndL, Me.mnuBank2ndM, Me.mnuBank2ndN, Me.mnuBank2ndO, Me.mnuBank2ndP, Me.mnuBank2ndQ, Me.mnuBank2ndR, Me.mnuBank2ndS, Me.mnuBank2ndT, Me.mnuBank2ndU, Me.mnuBank2ndV, Me.mnuBank2ndW, Me.mnuBank2ndX, Me.mnuBank2ndY, Me.ToolStripMenuItem4, Me.mnuBank2ndUp, Me.mnuBank2ndDown, Me.mnuBank2ndNow, Me.mnuBank2ndPrev, Me.ToolStripMenuItem2, Me.mnuBank2ndToggle})
        Me.mnuFswBank2nd.Name = "mnuFswBank2nd"
        Me.mnuFswBank2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswBank2nd.Text = "Bank"
        '
        'mnuBank2ndA
        '
        Me.mnuBank2ndA.Name = "mnuBank2ndA"
        Me.mnuBank2ndA.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndA.Tag = "0"
        Me.mnuBank2ndA.Text = "Bank A"
        '
        'mnuBank2ndB
        '
        Me.mnuBank2ndB.Name = "mnuBank2ndB"
        Me.mnuBank2ndB.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndB.Tag = "1"
        Me.mnuBank2ndB.Text = "Bank B"
        '
        'mnuBank2ndC
        '
        Me.mnuBank2ndC.Name = "mnuBank2ndC"
        Me.mnuBank2ndC.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndC.Tag = "2"
        Me.mnuBank2ndC.Text = "Bank C"
        '
        'mnuBank2ndD
        '
        Me.mnuBank2ndD.Name = "mnuBank2ndD"
        Me.mnuBank2ndD.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndD.Tag = "3"
        Me.mnuBank2ndD.Text = "Bank D"
        '
        'mnuBank2ndE
        '
        Me.mnuBank2ndE.Name = "mnuBank2ndE"
        Me.mnuBank2ndE.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndE.Tag = "4"
        Me.mnuBank2ndE.Text = "Bank E"
        '
        'mnuBank2ndF
        '
        Me.mnuBank2ndF.Name = "mnuBank2ndF"
        Me.mnuBank2ndF.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndF.Tag = "5"
        Me.mnuBank2ndF.Text = "Bank F"
        '
        'mnuBank2ndG
        '
        Me.mnuBank2ndG.Name = "mnuBank2ndG"
        Me.mnuBank2ndG.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndG.Tag = "6"
        Me.mnuBank2ndG.Text = "Bank G"
        '
        'mnuBank2ndH
        '
        Me.mnuBank2ndH.Name = "mnuBank2ndH"
        Me.mnuBank2ndH.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndH.Tag = "7"
        Me.mnuBank2ndH.Text = "Bank H"
        '
        'mnuBank2ndI
        '
        Me.mnuBank2ndI.Name = "mnuBank2ndI"
        Me.mnuBank2ndI.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndI.Tag = "8"
        Me.mnuBank2ndI.Text = "Bank I"
        '
        'mnuBank2ndJ
        '
        Me.mnuBank2ndJ.Name = "mnuBank2ndJ"
        Me.mnuBank2ndJ.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndJ.Tag = "9"
        Me.mnuBank2ndJ.Text = "Bank J"
        '
        'mnuBank2ndK
        '
        Me.mnuBank2ndK.Name = "mnuBank2ndK"
        Me.mnuBank2ndK.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndK.Tag = "10"
        Me.mnuBank2ndK.Text = "Bank K"
        '
        'mnuBank2ndL
        '
        Me.mnuBank2ndL.Name = "mnuBank2ndL"
        Me.mnuBank2ndL.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndL.Tag = "11"
        Me.mnuBank2ndL.Text = "Bank L"
        '
        'mnuBank2ndM
        '
        Me.mnuBank2ndM.Name = "mnuBank2ndM"
        Me.mnuBank2ndM.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndM.Tag = "12"
        Me.mnuBank2ndM.Text = "Bank M"
        '
        'mnuBank2ndN
        '
        Me.mnuBank2ndN.Name = "mnuBank2ndN"
        Me.mnuBank2ndN.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndN.Tag = "13"
        Me.mnuBank2ndN.Text = "Bank N"
        '
        'mnuBank2ndO
        '
        Me.mnuBank2ndO.Name = "mnuBank2ndO"
        Me.mnuBank2ndO.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndO.Tag = "14"
        Me.mnuBank2ndO.Text = "Bank O"
        '
        'mnuBank2ndP
        '
        Me.mnuBank2ndP.Name = "mnuBank2ndP"
        Me.mnuBank2ndP.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndP.Tag = "15"
        Me.mnuBank2ndP.Text = "Bank P"
        '
        'mnuBank2ndQ
        '
        Me.mnuBank2ndQ.Name = "mnuBank2ndQ"
        Me.mnuBank2ndQ.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndQ.Tag = "16"
        Me.mnuBank2ndQ.Text = "Bank Q"
        '
        'mnuBank2ndR
        '
        Me.mnuBank2ndR.Name = "mnuBank2ndR"
        Me.mnuBank2ndR.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndR.Tag = "17"
        Me.mnuBank2ndR.Text = "Bank R"
        '
        'mnuBank2ndS
        '
        Me.mnuBank2ndS.Name = "mnuBank2ndS"
        Me.mnuBank2ndS.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndS.Tag = "18"
        Me.mnuBank2ndS.Text = "Bank S"
        '
        'mnuBank2ndT
        '
        Me.mnuBank2ndT.Name = "mnuBank2ndT"
        Me.mnuBank2ndT.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndT.Tag = "19"
        Me.mnuBank2ndT.Text = "Bank T"
        '
        'mnuBank2ndU
        '
        Me.mnuBank2ndU.Name = "mnuBank2ndU"
        Me.mnuBank2ndU.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndU.Tag = "20"
        Me.mnuBank2ndU.Text = "Bank U"
        '
        'mnuBank2ndV
        '
        Me.mnuBank2ndV.Name = "mnuBank2ndV"
        Me.mnuBank2ndV.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndV.Tag = "21"
        Me.mnuBank2ndV.Text = "Bank V"
        '
        'mnuBank2ndW
        '
        Me.mnuBank2ndW.Name = "mnuBank2ndW"
        Me.mnuBank2ndW.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndW.Tag = "22"
        Me.mnuBank2ndW.Text = "Bank W"
        '
        'mnuBank2ndX
        '
        Me.mnuBank2ndX.Name = "mnuBank2ndX"
        Me.mnuBank2ndX.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndX.Tag = "23"
        Me.mnuBank2ndX.Text = "Bank X"
        '
        'mnuBank2ndY
        '
        Me.mnuBank2ndY.Name = "mnuBank2ndY"
        Me.mnuBank2ndY.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndY.Tag = "24"
        Me.mnuBank2ndY.Text = "Bank Y"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(152, 6)
        '
        'mnuBank2ndUp
        '
        Me.mnuBank2ndUp.Name = "mnuBank2ndUp"
        Me.mnuBank2ndUp.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndUp.Tag = "26"
        Me.mnuBank2ndUp.Text = "Bank Up"
        '
        'mnuBank2ndDown
        '
        Me.mnuBank2ndDown.Name = "mnuBank2ndDown"
        Me.mnuBank2ndDown.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndDown.Tag = "25"
        Me.mnuBank2ndDown.Text = "Bank Down"
        '
        'mnuBank2ndNow
        '
        Me.mnuBank2ndNow.Name = "mnuBank2ndNow"
        Me.mnuBank2ndNow.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndNow.Tag = "27"
        Me.mnuBank2ndNow.Text = "Bank Now"
        '
        'mnuBank2ndPrev
        '
        Me.mnuBank2ndPrev.Name = "mnuBank2ndPrev"
        Me.mnuBank2ndPrev.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndPrev.Tag = "29"
        Me.mnuBank2ndPrev.Text = "Previous Bank"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(152, 6)
        '
        'mnuBank2ndToggle
        '
        Me.mnuBank2ndToggle.Name = "mnuBank2ndToggle"
        Me.mnuBank2ndToggle.Size = New System.Drawing.Size(155, 22)
        Me.mnuBank2ndToggle.Tag = "28"
        Me.mnuBank2ndToggle.Text = "Bank +1 Toggle"
        '
        'mnuFswPage2nd
        '
        Me.mnuFswPage2nd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPage2nd1, Me.mnuPage2nd2, Me.mnuPage2nd3, Me.mnuPage2nd4, Me.mnuPage2nd5, Me.mnuPage2nd6, Me.mnuPage2nd7, Me.mnuPage2nd8, Me.ToolStripMenuItem27, Me.mnuPage2ndUp, Me.mnuPage2ndDown, Me.mnuPage2ndPrev})
        Me.mnuFswPage2nd.Name = "mnuFswPage2nd"
        Me.mnuFswPage2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswPage2nd.Text = "Page"
        '
        'mnuPage2nd1
        '
        Me.mnuPage2nd1.Name = "mnuPage2nd1"
        Me.mnuPage2nd1.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd1.Tag = "0"
        Me.mnuPage2nd1.Text = "Page 1"
        '
        'mnuPage2nd2
        '
        Me.mnuPage2nd2.Name = "mnuPage2nd2"
        Me.mnuPage2nd2.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd2.Tag = "1"
        Me.mnuPage2nd2.Text = "Page 2"
        '
        'mnuPage2nd3
        '
        Me.mnuPage2nd3.Name = "mnuPage2nd3"
        Me.mnuPage2nd3.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd3.Tag = "2"
        Me.mnuPage2nd3.Text = "Page 3"
        '
        'mnuPage2nd4
        '
        Me.mnuPage2nd4.Name = "mnuPage2nd4"
        Me.mnuPage2nd4.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd4.Tag = "3"
        Me.mnuPage2nd4.Text = "Page 4"
        '
        'mnuPage2nd5
        '
        Me.mnuPage2nd5.Name = "mnuPage2nd5"
        Me.mnuPage2nd5.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd5.Tag = "4"
        Me.mnuPage2nd5.Text = "Page 5"
        '
        'mnuPage2nd6
        '
        Me.mnuPage2nd6.Name = "mnuPage2nd6"
        Me.mnuPage2nd6.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd6.Tag = "5"
        Me.mnuPage2nd6.Text = "Page 6"
        '
        'mnuPage2nd7
        '
        Me.mnuPage2nd7.Name = "mnuPage2nd7"
        Me.mnuPage2nd7.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd7.Tag = "6"
        Me.mnuPage2nd7.Text = "Page 7"
        '
        'mnuPage2nd8
        '
        Me.mnuPage2nd8.Name = "mnuPage2nd8"
        Me.mnuPage2nd8.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2nd8.Tag = "7"
        Me.mnuPage2nd8.Text = "Page 8"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(145, 6)
        '
        'mnuPage2ndUp
        '
        Me.mnuPage2ndUp.Name = "mnuPage2ndUp"
        Me.mnuPage2ndUp.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2ndUp.Tag = "9"
        Me.mnuPage2ndUp.Text = "Page Up"
        '
        'mnuPage2ndDown
        '
        Me.mnuPage2ndDown.Name = "mnuPage2ndDown"
        Me.mnuPage2ndDown.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2ndDown.Tag = "8"
        Me.mnuPage2ndDown.Text = "Page Down"
        '
        'mnuPage2ndPrev
        '
        Me.mnuPage2ndPrev.Name = "mnuPage2ndPrev"
        Me.mnuPage2ndPrev.Size = New System.Drawing.Size(148, 22)
        Me.mnuPage2ndPrev.Tag = "10"
        Me.mnuPage2ndPrev.Text = "Previous Page"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFswNone2nd
        '
        Me.mnuFswNone2nd.Name = "mnuFswNone2nd"
        Me.mnuFswNone2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswNone2nd.Tag = "None"
        Me.mnuFswNone2nd.Text = "None"
        '
        'mnuFswRemoveOverride2nd
        '
        Me.mnuFswRemoveOverride2nd.Name = "mnuFswRemoveOverride2nd"
        Me.mnuFswRemoveOverride2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswRemoveOverride2nd.Text = "Remove Override"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFswView2nd
        '
        Me.mnuFswView2nd.Name = "mnuFswView2nd"
        Me.mnuFswView2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswView2nd.Text = "Show Settings"
        '
        'mnuFswNull2nd
        '
        Me.mnuFswNull2nd.Name = "mnuFswNull2nd"
        Me.mnuFswNull2nd.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswNull2nd.Text = "Null"
        '
        'mnuMain
        '
        Me.mnuMain.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainFile, Me.mnuMainLayout, Me.mnuMainOverrides, Me.mnuMainBanks, Me.mnuMainEffects, Me.mnuMainSteppers, Me.mnuMainPedals, Me.mnuMainGlobal, Me.mnuMainEdit, Me.mnuMainTools, Me.mnuMainHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1083, 26)
        Me.mnuMain.TabIndex = 1
        '
        'mnuMainFile
        '
        Me.mnuMainFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainFileNew, Me.mnuMainFileOpen, Me.mnuMainFileSave, Me.mnuMainFileSaveAs, Me.ToolStripSeparator0, Me.mnuMainFileMidiDump, Me.mnuMainFileSaveMarkI, Me.ToolStripSeparator1, Me.mnuMainFileExplorer, Me.ToolStripMenuItem14, Me.MruFile0, Me.MruFile1, Me.MruFile2, Me.MruFile3, Me.MruFile4, Me.mnuFileMruSep, Me.mnuMainFileExit})
        Me.mnuMainFile.Name = "mnuMainFile"
        Me.mnuMainFile.Size = New System.Drawing.Size(43, 22)
        Me.mnuMainFile.Text = "&File"
        '
        'mnuMainFileNew
        '
        Me.mnuMainFileNew.Name = "mnuMainFileNew"
        Me.mnuMainFileNew.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileNew.Text = "&New"
        '
        'mnuMainFileOpen
        '
        Me.mnuMainFileOpen.Name = "mnuMainFileOpen"
        Me.mnuMainFileOpen.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileOpen.Text = "&Open ..."
        '
        'mnuMainFileSave
        '
        Me.mnuMainFileSave.Name = "mnuMainFileSave"
        Me.mnuMainFileSave.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileSave.Text = "&Save"
        '
        'mnuMainFileSaveAs
        '
        Me.mnuMainFileSaveAs.Name = "mnuMainFileSaveAs"
        Me.mnuMainFileSaveAs.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileSaveAs.Text = "Save &As ..."
        '
        'ToolStripSeparator0
        '
        Me.ToolStripSeparator0.Name = "ToolStripSeparator0"
        Me.ToolStripSeparator0.Size = New System.Drawing.Size(278, 6)
        '
        'mnuMainFileMidiDump
        '
        Me.mnuMainFileMidiDump.Name = "mnuMainFileMidiDump"
        Me.mnuMainFileMidiDump.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileMidiDump.Text = "Send Settings to &MFC MARK II ..."
        '
        'mnuMainFileSaveMarkI
        '
        Me.mnuMainFileSaveMarkI.Name = "mnuMainFileSaveMarkI"
        Me.mnuMainFileSaveMarkI.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileSaveMarkI.Text = "E&xport Settings for MFC MARK I ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(278, 6)
        '
        'mnuMainFileExplorer
        '
        Me.mnuMainFileExplorer.Name = "mnuMainFileExplorer"
        Me.mnuMainFileExplorer.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileExplorer.Text = "Show Settings &File in Explorer"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(278, 6)
        '
        'MruFile0
        '
        Me.MruFile0.Name = "MruFile0"
        Me.MruFile0.Size = New System.Drawing.Size(281, 22)
        Me.MruFile0.Tag = ""
        Me.MruFile0.Text = "MRU0"
        Me.MruFile0.Visible = False
        '
        'MruFile1
        '
        Me.MruFile1.Name = "MruFile1"
        Me.MruFile1.Size = New System.Drawing.Size(281, 22)
        Me.MruFile1.Tag = ""
        Me.MruFile1.Text = "MRU1"
        Me.MruFile1.Visible = False
        '
        'MruFile2
        '
        Me.MruFile2.Name = "MruFile2"
        Me.MruFile2.Size = New System.Drawing.Size(281, 22)
        Me.MruFile2.Tag = ""
        Me.MruFile2.Text = "MRU2"
        Me.MruFile2.Visible = False
        '
        'MruFile3
        '
        Me.MruFile3.Name = "MruFile3"
        Me.MruFile3.Size = New System.Drawing.Size(281, 22)
        Me.MruFile3.Tag = ""
        Me.MruFile3.Text = "MRU3"
        Me.MruFile3.Visible = False
        '
        'MruFile4
        '
        Me.MruFile4.Name = "MruFile4"
        Me.MruFile4.Size = New System.Drawing.Size(281, 22)
        Me.MruFile4.Tag = ""
        Me.MruFile4.Text = "MRU4"
        Me.MruFile4.Visible = False
        '
        'mnuFileMruSep
        '
        Me.mnuFileMruSep.Name = "mnuFileMruSep"
        Me.mnuFileMruSep.Size = New System.Drawing.Size(278, 6)
        Me.mnuFileMruSep.Visible = False
        '
        'mnuMainFileExit
        '
        Me.mnuMainFileExit.Name = "mnuMainFileExit"
        Me.mnuMainFileExit.Size = New System.Drawing.Size(281, 22)
        Me.mnuMainFileExit.Text = "E&xit"
        '
        'mnuMainLayout
        '
        Me.mnuMainLayout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayoutClear, Me.mnuLayoutCopy, Me.mnuLayoutPageOrder})
        Me.mnuMainLayout.Name = "mnuMainLayout"
        Me.mnuMainLayout.Size = New System.Drawing.Size(61, 22)
        Me.mnuMainLayout.Text = "&Layout"
        '
        'mnuLayoutClear
        '
        Me.mnuLayoutClear.Name = "mnuLayoutClear"
        Me.mnuLayoutClear.Size = New System.Drawing.Size(216, 22)
        Me.mnuLayoutClear.Text = "&Clear Footswitdches ..."
        '
        'mnuLayoutCopy
        '
        Me.mnuLayoutCopy.Name = "mnuLayoutCopy"
        Me.mnuLayoutCopy.Size = New System.Drawing.Size(216, 22)
        Me.mnuLayoutCopy.Text = "C&opy Footswitches ..."
        '
        'mnuLayoutPageOrder
        '
        Me.mnuLayoutPageOrder.Name = "mnuLayoutPageOrder"
        Me.mnuLayoutPageOrder.Size = New System.Drawing.Size(216, 22)
        Me.mnuLayoutPageOrder.Text = "&Page Order ..."
        '
        'mnuMainOverrides
        '
        Me.mnuMainOverrides.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOverrideNew, Me.mnuOverrideChange, Me.mnuOverrideFind, Me.mnuOverrideRemove, Me.mnuOverrideSep, Me.mnuOverrideAbout})
        Me.mnuMainOverrides.Name = "mnuMainOverrides"
        Me.mnuMainOverrides.Size = New System.Drawing.Size(75, 22)
        Me.mnuMainOverrides.Text = "&Override"
        Me.mnuMainOverrides.Visible = False
        '
        'mnuOverrideNew
        '
        Me.mnuOverrideNew.Name = "mnuOverrideNew"
        Me.mnuOverrideNew.Size = New System.Drawing.Size(200, 22)
        Me.mnuOverrideNew.Text = "&New ..."
        '
        'mnuOverrideChange
        '
        Me.mnuOverrideChange.Name = "mnuOverrideChange"
        Me.mnuOverrideChange.Size = New System.Drawing.Size(200, 22)
        Me.mnuOverrideChange.Text = "&Change ..."
        '
        'mnuOverrideFind
        '
        Me.mnuOverrideFind.Name = "mnuOverrideFind"
        Me.mnuOverrideFind.Size = New System.Drawing.Size(200, 22)
        Me.mnuOverrideFind.Text = "Find &Patch ..."
        '
        'mnuOverrideRemove
        '
        Me.mnuOverrideRemove.Name = "mnuOverrideRemove"
        Me.mnuOverrideRemove.Size = New System.Drawing.Size(200, 22)
        Me.mnuOverrideRemove.Text = "&Remove"
        '
        'mnuOverrideSep
        '
        Me.mnuOverrideSep.Name = "mnuOverrideSep"
        Me.mnuOverrideSep.Size = New System.Drawing.Size(197, 6)
        '
        'mnuOverrideAbout
        '
        Me.mnuOverrideAbout.Name = "mnuOverrideAbout"
        Me.mnuOverrideAbout.Size = New System.Drawing.Size(200, 22)
        Me.mnuOverrideAbout.Text = "Override &Browser ..."
        '
        'mnuMainBanks
        '
        Me.mnuMainBanks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBankAdd, Me.mnuBankRename, Me.mnuBankRemove, Me.mnuBankOrder})
        Me.mnuMainBanks.Name = "mnuMainBanks"
        Me.mnuMainBanks.Size = New System.Drawing.Size(50, 22)
        Me.mnuMainBanks.Text = "&Bank"
        Me.mnuMainBanks.Visible = False
        '
        'mnuBankAdd
        '
        Me.mnuBankAdd.Name = "mnuBankAdd"
        Me.mnuBankAdd.ShortcutKeyDisplayString = "Ins"
        Me.mnuBankAdd.Size = New System.Drawing.Size(170, 22)
        Me.mnuBankAdd.Text = "&Add ..."
        '
        'mnuBankRename
        '
        Me.mnuBankRename.Name = "mnuBankRename"
        Me.mnuBankRename.ShortcutKeyDisplayString = "  F2"
        Me.mnuBankRename.Size = New System.Drawing.Size(170, 22)
        Me.mnuBankRename.Text = "&Rename ..."
        '
        'mnuBankRemove
        '
        Me.mnuBankRemove.Name = "mnuBankRemove"
        Me.mnuBankRemove.ShortcutKeyDisplayString = "  Del"
        Me.mnuBankRemove.Size = New System.Drawing.Size(170, 22)
        Me.mnuBankRemove.Text = "Re&move"
        '
        'mnuBankOrder
        '
        Me.mnuBankOrder.Name = "mnuBankOrder"
        Me.mnuBankOrder.Size = New System.Drawing.Size(170, 22)
        Me.mnuBankOrder.Text = "Bank &Order ..."
        '
        'mnuMainEffects
        '
        Me.mnuMainEffects.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEffectAdd, Me.mnuEffectRename, Me.mnuEffectRemove, Me.mnuEffectOrder, Me.mnuEffectSep, Me.mnuEffectGroupBrowser, Me.mnuEffectAbbrevBrowser})
        Me.mnuMainEffects.Name = "mnuMainEffects"
        Me.mnuMainEffects.Size = New System.Drawing.Size(55, 22)
        Me.mnuMainEffects.Text = "&Effect"
        Me.mnuMainEffects.Visible = False
        '
        'mnuEffectAdd
        '
        Me.mnuEffectAdd.Name = "mnuEffectAdd"
        Me.mnuEffectAdd.ShortcutKeyDisplayString = "Ins"
        Me.mnuEffectAdd.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectAdd.Text = "&Add ..."
        '
        'mnuEffectRename
        '
        Me.mnuEffectRename.Name = "mnuEffectRename"
        Me.mnuEffectRename.ShortcutKeyDisplayString = "F2"
        Me.mnuEffectRename.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectRename.Text = "&Rename ..."
        '
        'mnuEffectRemove
        '
        Me.mnuEffectRemove.Name = "mnuEffectRemove"
        Me.mnuEffectRemove.ShortcutKeyDisplayString = "Del"
        Me.mnuEffectRemove.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectRemove.Text = "Re&move"
        '
        'mnuEffectOrder
        '
        Me.mnuEffectOrder.Name = "mnuEffectOrder"
        Me.mnuEffectOrder.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectOrder.Text = "Effect &Order ..."
        '
        'mnuEffectSep
        '
        Me.mnuEffectSep.Name = "mnuEffectSep"
        Me.mnuEffectSep.Size = New System.Drawing.Size(228, 6)
        '
        'mnuEffectGroupBrowser
        '
        Me.mnuEffectGroupBrowser.Name = "mnuEffectGroupBrowser"
        Me.mnuEffectGroupBrowser.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectGroupBrowser.Text = "&Group Browser ..."
        '
        'mnuEffectAbbrevBrowser
        '
        Me.mnuEffectAbbrevBrowser.Name = "mnuEffectAbbrevBrowser"
        Me.mnuEffectAbbrevBrowser.Size = New System.Drawing.Size(231, 22)
        Me.mnuEffectAbbrevBrowser.Text = "Abbreviations &Browser ..."
        '
        'mnuMainSteppers
        '
        Me.mnuMainSteppers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStepperAdd, Me.mnuStepperRename, Me.mnuStepperRemove, Me.mnuStepperOrder})
        Me.mnuMainSteppers.Name = "mnuMainSteppers"
        Me.mnuMainSteppers.Size = New System.Drawing.Size(69, 22)
        Me.mnuMainSteppers.Text = "&Stepper"
        Me.mnuMainSteppers.Visible = False
        '
        'mnuStepperAdd
        '
        Me.mnuStepperAdd.Name = "mnuStepperAdd"
        Me.mnuStepperAdd.ShortcutKeyDisplayString = "Ins"
        Me.mnuStepperAdd.Size = New System.Drawing.Size(179, 22)
        Me.mnuStepperAdd.Text = "&Add ..."
        '
        'mnuStepperRename
        '
        Me.mnuStepperRename.Name = "mnuStepperRename"
        Me.mnuStepperRename.ShortcutKeyDisplayString = "F2"
        Me.mnuStepperRename.Size = New System.Drawing.Size(179, 22)
        Me.mnuStepperRename.Text = "&Rename ..."
        '
        'mnuStepperRemove
        '
        Me.mnuStepperRemove.Name = "mnuStepperRemove"
        Me.mnuStepperRemove.ShortcutKeyDisplayString = "Del"
        Me.mnuStepperRemove.Size = New System.Drawing.Size(179, 22)
        Me.mnuStepperRemove.Text = "Re&move"
        '
        'mnuStepperOrder
        '
        Me.mnuStepperOrder.Name = "mnuStepperOrder"
        Me.mnuStepperOrder.Size = New System.Drawing.Size(179, 22)
        Me.mnuStepperOrder.Text = "Stepper &Order ..."
        '
        'mnuMainPedals
        '
        Me.mnuMainPedals.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPedalAdd, Me.mnuPedalRename, Me.mnuPedalRemove, Me.mnuPedalOrder})
        Me.mnuMainPedals.Name = "mnuMainPedals"
        Me.mnuMainPedals.Size = New System.Drawing.Size(55, 22)
        Me.mnuMainPedals.Text = "&Pedal"
        Me.mnuMainPedals.Visible = False
        '
        'mnuPedalAdd
        '
        Me.mnuPedalAdd.Name = "mnuPedalAdd"
        Me.mnuPedalAdd.ShortcutKeyDisplayString = "Ins"
        Me.mnuPedalAdd.Size = New System.Drawing.Size(165, 22)
        Me.mnuPedalAdd.Text = "&Add ..."
        '
        'mnuPedalRename
        '
        Me.mnuPedalRename.Name = "mnuPedalRename"
        Me.mnuPedalRename.ShortcutKeyDisplayString = "F2"
        Me.mnuPedalRename.Size = New System.Drawing.Size(165, 22)
        Me.mnuPedalRename.Text = "&Rename ..."
        '
        'mnuPedalRemove
        '
        Me.mnuPedalRemove.Name = "mnuPedalRemove"
        Me.mnuPedalRemove.ShortcutKeyDisplayString = "Del"
        Me.mnuPedalRemove.Size = New System.Drawing.Size(165, 22)
        Me.mnuPedalRemove.Text = "Re&move"
        '
        'mnuPedalOrder
        '
        Me.mnuPedalOrder.Name = "mnuPedalOrder"
        Me.mnuPedalOrder.Size = New System.Drawing.Size(165, 22)
        Me.mnuPedalOrder.Text = "Pedal &Order ..."
        '
        'mnuMainGlobal
        '
        Me.mnuMainGlobal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGlobalDefaults, Me.mnuGlobalPedalsPages, Me.mnuGlobalDisplayAxeFX})
        Me.mnuMainGlobal.Name = "mnuMainGlobal"
        Me.mnuMainGlobal.Size = New System.Drawing.Size(60, 22)
        Me.mnuMainGlobal.Text = "&Global"
        Me.mnuMainGlobal.Visible = False
        '
        'mnuGlobalDefaults
        '
        Me.mnuGlobalDefaults.Name = "mnuGlobalDefaults"
        Me.mnuGlobalDefaults.Size = New System.Drawing.Size(181, 22)
        Me.mnuGlobalDefaults.Text = "&Defaults"
        '
        'mnuGlobalPedalsPages
        '
        Me.mnuGlobalPedalsPages.Name = "mnuGlobalPedalsPages"
        Me.mnuGlobalPedalsPages.Size = New System.Drawing.Size(181, 22)
        Me.mnuGlobalPedalsPages.Text = "&Pedals && Pages"
        '
        'mnuGlobalDisplayAxeFX
        '
        Me.mnuGlobalDisplayAxeFX.Name = "mnuGlobalDisplayAxeFX"
        Me.mnuGlobalDisplayAxeFX.Size = New System.Drawing.Size(181, 22)
        Me.mnuGlobalDisplayAxeFX.Text = "D&isplay && Axe-FX"
        '
        'mnuMainEdit
        '
        Me.mnuMainEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.ToolStripMenuItem11, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.ToolStripMenuItem12, Me.mnuEditSelectAll})
        Me.mnuMainEdit.Name = "mnuMainEdit"
        Me.mnuMainEdit.Size = New System.Drawing.Size(44, 22)
        Me.mnuMainEdit.Text = "&Edit"
        Me.mnuMainEdit.Visible = False
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditUndo.Text = "&Undo"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(131, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditCut.Text = "Cu&t"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditDelete.Text = "&Delete"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(131, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(134, 22)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'mnuMainTools
        '
        Me.mnuMainTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsTBModel, Me.mnuToolsEmulator, Me.ToolStripMenuItem9, Me.mnuToolsSkin, Me.ToolStripMenuItem7, Me.mnuToolsBrowser})
        Me.mnuMainTools.Name = "mnuMainTools"
        Me.mnuMainTools.Size = New System.Drawing.Size(52, 22)
        Me.mnuMainTools.Text = "&Tools"
        '
        'mnuToolsTBModel
        '
        Me.mnuToolsTBModel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsModelTB5, Me.mnuToolsModelTB6P, Me.mnuToolsModelTB8, Me.mnuToolsModelTB11P, Me.mnuToolsModelTB12})
        Me.mnuToolsTBModel.Name = "mnuToolsTBModel"
        Me.mnuToolsTBModel.Size = New System.Drawing.Size(216, 22)
        Me.mnuToolsTBModel.Text = "TB &Model"
        '
        'mnuToolsModelTB5
        '
        Me.mnuToolsModelTB5.Name = "mnuToolsModelTB5"
        Me.mnuToolsModelTB5.Size = New System.Drawing.Size(118, 22)
        Me.mnuToolsModelTB5.Tag = "0"
        Me.mnuToolsModelTB5.Text = "TB-5"
        '
        'mnuToolsModelTB6P
        '
        Me.mnuToolsModelTB6P.Name = "mnuToolsModelTB6P"
        Me.mnuToolsModelTB6P.Size = New System.Drawing.Size(118, 22)
        Me.mnuToolsModelTB6P.Tag = "1"
        Me.mnuToolsModelTB6P.Text = "TB-6P"
        '
        'mnuToolsModelTB8
        '
        Me.mnuToolsModelTB8.Name = "mnuToolsModelTB8"
        Me.mnuToolsModelTB8.Size = New System.Drawing.Size(118, 22)
        Me.mnuToolsModelTB8.Tag = "2"
        Me.mnuToolsModelTB8.Text = "TB-8"
        '
        'mnuToolsModelTB11P
        '
        Me.mnuToolsModelTB11P.Name = "mnuToolsModelTB11P"
        Me.mnuToolsModelTB11P.Size = New System.Drawing.Size(118, 22)
        Me.mnuToolsModelTB11P.Tag = "3"
        Me.mnuToolsModelTB11P.Text = "TB-11P"
        '
        'mnuToolsModelTB12
        '
        Me.mnuToolsModelTB12.Name = "mnuToolsModelTB12"
        Me.mnuToolsModelTB12.Size = New System.Drawing.Size(118, 22)
        Me.mnuToolsModelTB12.Tag = "4"
        Me.mnuToolsModelTB12.Text = "TB-12"
        '
        'mnuToolsEmulator
        '
        Me.mnuToolsEmulator.Name = "mnuToolsEmulator"
        Me.mnuToolsEmulator.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuToolsEmulator.Size = New System.Drawing.Size(216, 22)
        Me.mnuToolsEmulator.Text = "&Emulator ..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(213, 6)
        '
        'mnuToolsSkin
        '
        Me.mnuToolsSkin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsSkin0, Me.mnuToolsSkin1, Me.mnuToolsSkin2, Me.mnuToolsSkin3, Me.mnuToolsSkin4, Me.mnuToolsSkin5, Me.mnuToolsSkin6})
        Me.mnuToolsSkin.Name = "mnuToolsSkin"
        Me.mnuToolsSkin.Size = New System.Drawing.Size(216, 22)
        Me.mnuToolsSkin.Text = "Editor &Skin"
        '
        'mnuToolsSkin0
        '
        Me.mnuToolsSkin0.Name = "mnuToolsSkin0"
        Me.mnuToolsSkin0.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin0.Tag = "0"
        Me.mnuToolsSkin0.Text = "Sand"
        '
        'mnuToolsSkin1
        '
        Me.mnuToolsSkin1.Name = "mnuToolsSkin1"
        Me.mnuToolsSkin1.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin1.Tag = "1"
        Me.mnuToolsSkin1.Text = "Sky"
        '
        'mnuToolsSkin2
        '
        Me.mnuToolsSkin2.Name = "mnuToolsSkin2"
        Me.mnuToolsSkin2.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin2.Tag = "2"
        Me.mnuToolsSkin2.Text = "Sea"
        '
        'mnuToolsSkin3
        '
        Me.mnuToolsSkin3.Name = "mnuToolsSkin3"
        Me.mnuToolsSkin3.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin3.Tag = "3"
        Me.mnuToolsSkin3.Text = "Sunrise"
        '
        'mnuToolsSkin4
        '
        Me.mnuToolsSkin4.Name = "mnuToolsSkin4"
        Me.mnuToolsSkin4.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin4.Tag = "4"
        Me.mnuToolsSkin4.Text = "Sunset"
        '
        'mnuToolsSkin5
        '
        Me.mnuToolsSkin5.Name = "mnuToolsSkin5"
        Me.mnuToolsSkin5.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin5.Tag = "5"
        Me.mnuToolsSkin5.Text = "Skyfall"
        '
        'mnuToolsSkin6
        '
        Me.mnuToolsSkin6.Name = "mnuToolsSkin6"
        Me.mnuToolsSkin6.Size = New System.Drawing.Size(122, 22)
        Me.mnuToolsSkin6.Tag = "6"
        Me.mnuToolsSkin6.Text = "Slate"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(213, 6)
        '
        'mnuToolsBrowser
        '
        Me.mnuToolsBrowser.Name = "mnuToolsBrowser"
        Me.mnuToolsBrowser.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuToolsBrowser.Size = New System.Drawing.Size(216, 22)
        Me.mnuToolsBrowser.Text = "Settings &Browser ..."
        '
        'mnuMainHelp
        '
        Me.mnuMainHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainHelpGuide, Me.mnuMainHelpManual, Me.ToolStripMenuItem5, Me.mnuMainHelpUpdates, Me.mnuMainHelpReport, Me.mnuMainHelpWebsite, Me.ToolStripMenuItem6, Me.mnuMainHelpAbout})
        Me.mnuMainHelp.Name = "mnuMainHelp"
        Me.mnuMainHelp.Size = New System.Drawing.Size(49, 22)
        Me.mnuMainHelp.Text = "&Help"
        '
        'mnuMainHelpGuide
        '
        Me.mnuMainHelpGuide.Name = "mnuMainHelpGuide"
        Me.mnuMainHelpGuide.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpGuide.Text = "&Settings Guide ..."
        '
        'mnuMainHelpManual
        '
        Me.mnuMainHelpManual.Name = "mnuMainHelpManual"
        Me.mnuMainHelpManual.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpManual.Text = "&Online Guide ..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(200, 6)
        '
        'mnuMainHelpUpdates
        '
        Me.mnuMainHelpUpdates.Name = "mnuMainHelpUpdates"
        Me.mnuMainHelpUpdates.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpUpdates.Text = "&Check for Updates ..."
        '
        'mnuMainHelpReport
        '
        Me.mnuMainHelpReport.Name = "mnuMainHelpReport"
        Me.mnuMainHelpReport.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpReport.Text = "&Report a Problem ..."
        '
        'mnuMainHelpWebsite
        '
        Me.mnuMainHelpWebsite.Name = "mnuMainHelpWebsite"
        Me.mnuMainHelpWebsite.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpWebsite.Text = "Go to &Website ..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(200, 6)
        '
        'mnuMainHelpAbout
        '
        Me.mnuMainHelpAbout.Name = "mnuMainHelpAbout"
        Me.mnuMainHelpAbout.Size = New System.Drawing.Size(203, 22)
        Me.mnuMainHelpAbout.Text = "&About ..."
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 20000
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.ReshowDelay = 100
        '
        'labMemory
        '
        Me.labMemory.BackColor = System.Drawing.Color.Transparent
        Me.labMemory.ForeColor = System.Drawing.Color.Gray
        Me.labMemory.Location = New System.Drawing.Point(1007, 77)
        Me.labMemory.Name = "labMemory"
        Me.labMemory.Size = New System.Drawing.Size(72, 20)
        Me.labMemory.TabIndex = 0
        Me.labMemory.Text = "0%"
        Me.labMemory.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labFileMsg
        '
        Me.labFileMsg.BackColor = System.Drawing.Color.Transparent
        Me.labFileMsg.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFileMsg.ForeColor = System.Drawing.Color.Gray
        Me.labFileMsg.Location = New System.Drawing.Point(68, 77)
        Me.labFileMsg.Name = "labFileMsg"
        Me.labFileMsg.Size = New System.Drawing.Size(933, 18)
        Me.labFileMsg.TabIndex = 3
        Me.labFileMsg.Text = PRODUCT_DESC
        Me.labFileMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mnuMsgClipboard
        '
        Me.mnuMsgClipboard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMsgCopySelection, Me.mnuMsgCopyAll, Me.ToolStripSeparator9, Me.mnuMsgPasteAbove, Me.mnuMsgPasteAtEnd})
        Me.mnuMsgClipboard.Name = "mnuMsgClipboard"
        Me.mnuMsgClipboard.Size = New System.Drawing.Size(199, 98)
        '
        'mnuMsgCopySelection
        '
        Me.mnuMsgCopySelection.Name = "mnuMsgCopySelection"
        Me.mnuMsgCopySelection.Size = New System.Drawing.Size(198, 22)
        Me.mnuMsgCopySelection.Text = "Copy Selected Message"
        '
        'mnuMsgCopyAll
        '
        Me.mnuMsgCopyAll.Name = "mnuMsgCopyAll"
        Me.mnuMsgCopyAll.Size = New System.Drawing.Size(198, 22)
        Me.mnuMsgCopyAll.Text = "Copy All Messages"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(195, 6)
        '
        'mnuMsgPasteAbove
        '
        Me.mnuMsgPasteAbove.Name = "mnuMsgPasteAbove"
        Me.mnuMsgPasteAbove.Size = New System.Drawing.Size(198, 22)
        Me.mnuMsgPasteAbove.Text = "Paste"
        '
        'mnuMsgPasteAtEnd
        '
        Me.mnuMsgPasteAtEnd.Name = "mnuMsgPasteAtEnd"
        Me.mnuMsgPasteAtEnd.Size = New System.Drawing.Size(198, 22)
        Me.mnuMsgPasteAtEnd.Text = "Paste At End"
        '
        'mnuTbModels
        '
        Me.mnuTbModels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupModelTB5, Me.mnuPopupModelTB6P, Me.mnuPopupModelTB8, Me.mnuPopupModelTB11P, Me.mnuPopupModelTB12})
        Me.mnuTbModels.Name = "mnuTbModels"
        Me.mnuTbModels.Size = New System.Drawing.Size(112, 114)
        '
        'mnuPopupModelTB5
        '
        Me.mnuPopupModelTB5.Name = "mnuPopupModelTB5"
        Me.mnuPopupModelTB5.Size = New System.Drawing.Size(111, 22)
        Me.mnuPopupModelTB5.Tag = "0"
        Me.mnuPopupModelTB5.Text = "TB-5"
        '
        'mnuPopupModelTB6P
        '
        Me.mnuPopupModelTB6P.Name = "mnuPopupModelTB6P"
        Me.mnuPopupModelTB6P.Size = New System.Drawing.Size(111, 22)
        Me.mnuPopupModelTB6P.Tag = "1"
        Me.mnuPopupModelTB6P.Text = "TB-6P"
        '
        'mnuPopupModelTB8
        '
        Me.mnuPopupModelTB8.Name = "mnuPopupModelTB8"
        Me.mnuPopupModelTB8.Size = New System.Drawing.Size(111, 22)
        Me.mnuPopupModelTB8.Tag = "2"
        Me.mnuPopupModelTB8.Text = "TB-8"
        '
        'mnuPopupModelTB11P
        '
        Me.mnuPopupModelTB11P.Name = "mnuPopupModelTB11P"
        Me.mnuPopupModelTB11P.Size = New System.Drawing.Size(111, 22)
        Me.mnuPopupModelTB11P.Tag = "3"
        Me.mnuPopupModelTB11P.Text = "TB-11P"
        '
        'mnuPopupModelTB12
        '
        Me.mnuPopupModelTB12.Name = "mnuPopupModelTB12"
        Me.mnuPopupModelTB12.Size = New System.Drawing.Size(111, 22)
        Me.mnuPopupModelTB12.Tag = "4"
        Me.mnuPopupModelTB12.Text = "TB-12"
        '
        'mnuTitleA
        '
        Me.mnuTitleA.BackColor = System.Drawing.SystemColors.Control
        Me.mnuTitleA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTitleA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuTitleA.Name = "mnuTitleA"
        Me.mnuTitleA.Size = New System.Drawing.Size(165, 22)
        Me.mnuTitleA.Tag = "TITLE"
        Me.mnuTitleA.Text = "Title"
        '
        'mnuFswPatch
        '
        Me.mnuFswPatch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswPatch0, Me.mnuFswPatch1, Me.mnuFswPatch2, Me.mnuFswPatch3, Me.mnuFswPatch4, Me.mnuFswPatch5, Me.mnuFswPatch6, Me.mnuFswPatch7, Me.mnuFswPatch8, Me.mnuFswPatch9, Me.ToolStripSeparator3, Me.mnuFswPatchBankPatch, Me.ToolStripSeparator4, Me.mnuFswPatchUp, Me.mnuFswPatchDown, Me.mnuFswPatchBacktrack, Me.mnuFswPatchReset})
        Me.mnuFswPatch.Name = "mnuFswPatch"
        Me.mnuFswPatch.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswPatch.Text = "Patch"
        '
        'mnuFswPatch0
        '
        Me.mnuFswPatch0.Name = "mnuFswPatch0"
        Me.mnuFswPatch0.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch0.Tag = "0"
        Me.mnuFswPatch0.Text = "Patch 0"
        '
        'mnuFswPatch1
        '
        Me.mnuFswPatch1.Name = "mnuFswPatch1"
        Me.mnuFswPatch1.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch1.Tag = "1"
        Me.mnuFswPatch1.Text = "Patch 1"
        '
        'mnuFswPatch2
        '
        Me.mnuFswPatch2.Name = "mnuFswPatch2"
        Me.mnuFswPatch2.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch2.Tag = "2"
        Me.mnuFswPatch2.Text = "Patch 2"
        '
        'mnuFswPatch3
        '
        Me.mnuFswPatch3.Name = "mnuFswPatch3"
        Me.mnuFswPatch3.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch3.Tag = "3"
        Me.mnuFswPatch3.Text = "Patch 3"
        '
        'mnuFswPatch4
        '
        Me.mnuFswPatch4.Name = "mnuFswPatch4"
        Me.mnuFswPatch4.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch4.Tag = "4"
        Me.mnuFswPatch4.Text = "Patch 4"
        '
        'mnuFswPatch5
        '
        Me.mnuFswPatch5.Name = "mnuFswPatch5"
        Me.mnuFswPatch5.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch5.Tag = "5"
        Me.mnuFswPatch5.Text = "Patch 5"
        '
        'mnuFswPatch6
        '
        Me.mnuFswPatch6.Name = "mnuFswPatch6"
        Me.mnuFswPatch6.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch6.Tag = "6"
        Me.mnuFswPatch6.Text = "Patch 6"
        '
        'mnuFswPatch7
        '
        Me.mnuFswPatch7.Name = "mnuFswPatch7"
        Me.mnuFswPatch7.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch7.Tag = "7"
    End Sub

End Class
