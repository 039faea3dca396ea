<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBacktrack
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBacktrack))
        Me.labInfo = New System.Windows.Forms.Label()
        Me.labEffects = New System.Windows.Forms.Label()
        Me.lvwEffects = New System.Windows.Forms.ListView()
        Me.colEffects = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwSteppers = New System.Windows.Forms.ListView()
        Me.colSteppers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.labSteppers = New System.Windows.Forms.Label()
        Me.lvwControllers = New System.Windows.Forms.ListView()
        Me.colControllers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.labControllers = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.labAxeFX = New System.Windows.Forms.Label()
        Me.chkTempoBacktrack = New System.Windows.Forms.CheckBox()
        Me.butAll = New System.Windows.Forms.Button()
        Me.butDefaults = New System.Windows.Forms.Button()
        Me.butNone = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkInLayout = New System.Windows.Forms.CheckBox()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.lvwRelays = New System.Windows.Forms.ListView()
        Me.colRelays = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.labRelays = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labInfo
        '
        Me.labInfo.BackColor = System.Drawing.Color.Transparent
        Me.labInfo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo.ForeColor = System.Drawing.Color.Black
        Me.labInfo.Location = New System.Drawing.Point(22, 20)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(631, 107)
        Me.labInfo.TabIndex = 0
        Me.labInfo.Text = resources.GetString("labInfo.Text")
        '
        'labEffects
        '
        Me.labEffects.AutoSize = True
        Me.labEffects.BackColor = System.Drawing.Color.Transparent
        Me.labEffects.ForeColor = System.Drawing.Color.Black
        Me.labEffects.Location = New System.Drawing.Point(26, 162)
        Me.labEffects.Name = "labEffects"
        Me.labEffects.Size = New System.Drawing.Size(49, 18)
        Me.labEffects.TabIndex = 2
        Me.labEffects.Text = "Effects"
        '
        'lvwEffects
        '
        Me.lvwEffects.AutoArrange = False
        Me.lvwEffects.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwEffects.CheckBoxes = True
        Me.lvwEffects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colEffects})
        Me.lvwEffects.FullRowSelect = True
        Me.lvwEffects.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwEffects.HideSelection = False
        Me.lvwEffects.Location = New System.Drawing.Point(25, 183)
        Me.lvwEffects.MultiSelect = False
        Me.lvwEffects.Name = "lvwEffects"
        Me.lvwEffects.Size = New System.Drawing.Size(159, 323)
        Me.lvwEffects.TabIndex = 3
        Me.lvwEffects.UseCompatibleStateImageBehavior = False
        Me.lvwEffects.View = System.Windows.Forms.View.Details
        '
        'lvwSteppers
        '
        Me.lvwSteppers.AutoArrange = False
        Me.lvwSteppers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwSteppers.CheckBoxes = True
        Me.lvwSteppers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSteppers})
        Me.lvwSteppers.FullRowSelect = True
        Me.lvwSteppers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSteppers.HideSelection = False
        Me.lvwSteppers.Location = New System.Drawing.Point(211, 183)
        Me.lvwSteppers.MultiSelect = False
        Me.lvwSteppers.Name = "lvwSteppers"
        Me.lvwSteppers.Size = New System.Drawing.Size(159, 145)
        Me.lvwSteppers.TabIndex = 5
        Me.lvwSteppers.UseCompatibleStateImageBehavior = False
        Me.lvwSteppers.View = System.Windows.Forms.View.Details
        '
        'labSteppers
        '
        Me.labSteppers.AutoSize = True
        Me.labSteppers.BackColor = System.Drawing.Color.Transparent
        Me.labSteppers.ForeColor = System.Drawing.Color.Black
        Me.labSteppers.Location = New System.Drawing.Point(212, 162)
        Me.labSteppers.Name = "labSteppers"
        Me.labSteppers.Size = New System.Drawing.Size(63, 18)
        Me.labSteppers.TabIndex = 4
        Me.labSteppers.Text = "Steppers"
        '
        'lvwControllers
        '
        Me.lvwControllers.AutoArrange = False
        Me.lvwControllers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwControllers.CheckBoxes = True
        Me.lvwControllers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colControllers})
        Me.lvwControllers.FullRowSelect = True
        Me.lvwControllers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwControllers.HideSelection = False
        Me.lvwControllers.Location = New System.Drawing.Point(211, 361)
        Me.lvwControllers.MultiSelect = False
        Me.lvwControllers.Name = "lvwControllers"
        Me.lvwControllers.Size = New System.Drawing.Size(159, 145)
        Me.lvwControllers.TabIndex = 7
        Me.lvwControllers.UseCompatibleStateImageBehavior = False
        Me.lvwControllers.View = System.Windows.Forms.View.Details
        '
        'labControllers
        '
        Me.labControllers.AutoSize = True
        Me.labControllers.BackColor = System.Drawing.Color.Transparent
        Me.labControllers.ForeColor = System.Drawing.Color.Black
        Me.labControllers.Location = New System.Drawing.Point(212, 340)
        Me.labControllers.Name = "labControllers"
        Me.labControllers.Size = New System.Drawing.Size(102, 18)
        Me.labControllers.TabIndex = 6
        Me.labControllers.Text = "Pedal Positions"
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(553, 470)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 31)
        Me.butOK.TabIndex = 16
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'labAxeFX
        '
        Me.labAxeFX.BackColor = System.Drawing.Color.Transparent
        Me.labAxeFX.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAxeFX.ForeColor = System.Drawing.Color.Black
        Me.labAxeFX.Location = New System.Drawing.Point(416, 361)
        Me.labAxeFX.Name = "labAxeFX"
        Me.labAxeFX.Size = New System.Drawing.Size(234, 41)
        Me.labAxeFX.TabIndex = 13
        Me.labAxeFX.Text = "Axe-FX owners can backtrack to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the tempo in the previo" &
    "us patch:"
        '
        'chkTempoBacktrack
        '
        Me.chkTempoBacktrack.AutoSize = True
        Me.chkTempoBacktrack.BackColor = System.Drawing.Color.Transparent
        Me.chkTempoBacktrack.ForeColor = System.Drawing.Color.Black
        Me.chkTempoBacktrack.Location = New System.Drawing.Point(419, 405)
        Me.chkTempoBacktrack.Name = "chkTempoBacktrack"
        Me.chkTempoBacktrack.Size = New System.Drawing.Size(196, 22)
        Me.chkTempoBacktrack.TabIndex = 14
        Me.chkTempoBacktrack.Text = "Axe-FX Tempo Backtracking"
        Me.chkTempoBacktrack.UseVisualStyleBackColor = False
        '
        'butAll
        '
        Me.butAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butAll.ForeColor = System.Drawing.Color.Black
        Me.butAll.Location = New System.Drawing.Point(553, 183)
        Me.butAll.Name = "butAll"
        Me.butAll.Size = New System.Drawing.Size(100, 31)
        Me.butAll.TabIndex = 10
        Me.butAll.Text = "Set All"
        Me.butAll.UseVisualStyleBackColor = False
        '
        'butDefaults
        '
        Me.butDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butDefaults.ForeColor = System.Drawing.Color.Black
        Me.butDefaults.Location = New System.Drawing.Point(553, 220)
        Me.butDefaults.Name = "butDefaults"
        Me.butDefaults.Size = New System.Drawing.Size(100, 31)
        Me.butDefaults.TabIndex = 11
        Me.butDefaults.Text = "Set Defaults"
        Me.butDefaults.UseVisualStyleBackColor = False
        '
        'butNone
        '
        Me.butNone.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butNone.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butNone.ForeColor = System.Drawing.Color.Black
        Me.butNone.Location = New System.Drawing.Point(553, 257)
        Me.butNone.Name = "butNone"
        Me.butNone.Size = New System.Drawing.Size(100, 31)
        Me.butNone.TabIndex = 12
        Me.butNone.Text = "Set None"
        Me.butNone.UseVisualStyleBackColor = False
        '
        'chkInLayout
        '
        Me.chkInLayout.AutoSize = True
        Me.chkInLayout.BackColor = System.Drawing.Color.Transparent
        Me.chkInLayout.ForeColor = System.Drawing.Color.Black
        Me.chkInLayout.Location = New System.Drawing.Point(25, 120)
        Me.chkInLayout.Name = "chkInLayout"
        Me.chkInLayout.Size = New System.Drawing.Size(604, 22)
        Me.chkInLayout.TabIndex = 1
        Me.chkInLayout.Text = "Restore checked items below only if they exist in your backtracked patch layout (" &
    "on any page)"
        Me.ToolTip1.SetToolTip(Me.chkInLayout, "When using overrides, you can have different items in different patches.")
        Me.chkInLayout.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(447, 470)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 15
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'lvwRelays
        '
        Me.lvwRelays.AutoArrange = False
        Me.lvwRelays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwRelays.CheckBoxes = True
        Me.lvwRelays.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colRelays})
        Me.lvwRelays.FullRowSelect = True
        Me.lvwRelays.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwRelays.HideSelection = False
        Me.lvwRelays.Location = New System.Drawing.Point(399, 183)
        Me.lvwRelays.MultiSelect = False
        Me.lvwRelays.Name = "lvwRelays"
        Me.lvwRelays.Size = New System.Drawing.Size(121, 106)
        Me.lvwRelays.TabIndex = 9
        Me.lvwRelays.UseCompatibleStateImageBehavior = False
        Me.lvwRelays.View = System.Windows.Forms.View.Details
        '
        'labRelays
        '
        Me.labRelays.AutoSize = True
        Me.labRelays.BackColor = System.Drawing.Color.Transparent
        Me.labRelays.ForeColor = System.Drawing.Color.Black
        Me.labRelays.Location = New System.Drawing.Point(400, 162)
        Me.labRelays.Name = "labRelays"
        Me.labRelays.Size = New System.Drawing.Size(48, 18)
        Me.labRelays.TabIndex = 8
        Me.labRelays.Text = "Relays"
        '
        'frmBacktrack
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(686, 521)
        Me.Controls.Add(Me.labRelays)
        Me.Controls.Add(Me.lvwRelays)
        Me.Controls.Add(Me.chkInLayout)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butNone)
        Me.Controls.Add(Me.butDefaults)
        Me.Controls.Add(Me.butAll)
        Me.Controls.Add(Me.chkTempoBacktrack)
        Me.Controls.Add(Me.labAxeFX)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.lvwControllers)
        Me.Controls.Add(Me.labControllers)
        Me.Controls.Add(Me.lvwSteppers)
        Me.Controls.Add(Me.labSteppers)
        Me.Controls.Add(Me.lvwEffects)
        Me.Controls.Add(Me.labEffects)
        Me.Controls.Add(Me.labInfo)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBacktrack"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backtrack Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labInfo As Label
    Friend WithEvents labEffects As Label
    Friend WithEvents lvwEffects As ListView
    Friend WithEvents colEffects As ColumnHeader
    Friend WithEvents lvwSteppers As ListView
    Friend WithEvents colSteppers As ColumnHeader
    Friend WithEvents labSteppers As Label
    Friend WithEvents lvwControllers As ListView
    Friend WithEvents colControllers As ColumnHeader
    Friend WithEvents labControllers As Label
    Friend WithEvents butOK As Button
    Friend WithEvents labAxeFX As Label
    Friend WithEvents chkTempoBacktrack As CheckBox
    Friend WithEvents butAll As Button
    Friend WithEvents butDefaults As Button
    Friend WithEvents butNone As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents butCancel As Button
    Friend WithEvents chkInLayout As CheckBox
    Friend WithEvents lvwRelays As ListView
    Friend WithEvents colRelays As ColumnHeader
    Friend WithEvents labRelays As Label
End Class
