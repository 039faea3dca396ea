<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAxeFxState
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
        Me.labDesc = New System.Windows.Forms.Label()
        Me.optScene = New System.Windows.Forms.RadioButton()
        Me.labScene = New System.Windows.Forms.Label()
        Me.labChannel = New System.Windows.Forms.Label()
        Me.optChannel = New System.Windows.Forms.RadioButton()
        Me.labState = New System.Windows.Forms.Label()
        Me.optState = New System.Windows.Forms.RadioButton()
        Me.cmbAxeFxBlockID = New System.Windows.Forms.ComboBox()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.labAxeFxBlockID = New System.Windows.Forms.Label()
        Me.grpAxeInfoDefault = New System.Windows.Forms.GroupBox()
        Me.optDefaultOn = New System.Windows.Forms.RadioButton()
        Me.optDefaultOff = New System.Windows.Forms.RadioButton()
        Me.labAxeInfoDefault = New System.Windows.Forms.Label()
        Me.optDefaultPersistent = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optLooper = New System.Windows.Forms.RadioButton()
        Me.labLooper = New System.Windows.Forms.Label()
        Me.cmbAxeFxLooperMode = New System.Windows.Forms.ComboBox()
        Me.grpAxeInfoDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'labDesc
        '
        Me.labDesc.AutoSize = True
        Me.labDesc.BackColor = System.Drawing.Color.Transparent
        Me.labDesc.Location = New System.Drawing.Point(31, 26)
        Me.labDesc.Name = "labDesc"
        Me.labDesc.Size = New System.Drawing.Size(550, 18)
        Me.labDesc.TabIndex = 0
        Me.labDesc.Text = "Get information from your Axe-FX to set the effect on/off state after a MFC patch" &
    " change"
        '
        'optScene
        '
        Me.optScene.AutoSize = True
        Me.optScene.BackColor = System.Drawing.Color.Transparent
        Me.optScene.Location = New System.Drawing.Point(34, 63)
        Me.optScene.Name = "optScene"
        Me.optScene.Size = New System.Drawing.Size(110, 22)
        Me.optScene.TabIndex = 1
        Me.optScene.TabStop = True
        Me.optScene.Text = "Axe-FX Scene"
        Me.optScene.UseVisualStyleBackColor = False
        '
        'labScene
        '
        Me.labScene.AutoSize = True
        Me.labScene.BackColor = System.Drawing.Color.Transparent
        Me.labScene.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labScene.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labScene.Location = New System.Drawing.Point(48, 88)
        Me.labScene.Name = "labScene"
        Me.labScene.Size = New System.Drawing.Size(743, 18)
        Me.labScene.TabIndex = 2
        Me.labScene.Text = "Sets the effect ON if the Axe-FX scene number (1 to 8) matches the CC VALUE (1 le" &
    "ss: 0 to 7) in your first Effect ON message"
        '
        'labChannel
        '
        Me.labChannel.AutoSize = True
        Me.labChannel.BackColor = System.Drawing.Color.Transparent
        Me.labChannel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labChannel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labChannel.Location = New System.Drawing.Point(48, 147)
        Me.labChannel.Name = "labChannel"
        Me.labChannel.Size = New System.Drawing.Size(706, 36)
        Me.labChannel.TabIndex = 4
        Me.labChannel.Text = "Sets the effect ON if the Axe-FX block channel (A to F) matches the CC VALUE (0 t" &
    "o 5) of your first Effect ON message" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Select" &
    " the block below."
        '
        'optChannel
        '
        Me.optChannel.AutoSize = True
        Me.optChannel.BackColor = System.Drawing.Color.Transparent
        Me.optChannel.Location = New System.Drawing.Point(34, 122)
        Me.optChannel.Name = "optChannel"
        Me.optChannel.Size = New System.Drawing.Size(160, 22)
        Me.optChannel.TabIndex = 3
        Me.optChannel.TabStop = True
        Me.optChannel.Text = "Axe-FX Block Channel"
        Me.optChannel.UseVisualStyleBackColor = False
        '
        'labState
        '
        Me.labState.AutoSize = True
        Me.labState.BackColor = System.Drawing.Color.Transparent
        Me.labState.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labState.Location = New System.Drawing.Point(48, 226)
        Me.labState.Name = "labState"
        Me.labState.Size = New System.Drawing.Size(266, 18)
        Me.labState.TabIndex = 6
        Me.labState.Text = "Sets the effect ON if the Axe-FX block is ON"
        '
        'optState
        '
        Me.optState.AutoSize = True
        Me.optState.BackColor = System.Drawing.Color.Transparent
        Me.optState.Location = New System.Drawing.Point(34, 201)
        Me.optState.Name = "optState"
        Me.optState.Size = New System.Drawing.Size(141, 22)
        Me.optState.TabIndex = 5
        Me.optState.TabStop = True
        Me.optState.Text = "Axe-FX Block State"
        Me.optState.UseVisualStyleBackColor = False
        '
        'cmbAxeFxBlockID
        '
        Me.cmbAxeFxBlockID.BackColor = System.Drawing.Color.White
        Me.cmbAxeFxBlockID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAxeFxBlockID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbAxeFxBlockID.ForeColor = System.Drawing.Color.Black
        Me.cmbAxeFxBlockID.FormattingEnabled = True
        Me.cmbAxeFxBlockID.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbAxeFxBlockID.Location = New System.Drawing.Point(390, 225)
        Me.cmbAxeFxBlockID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbAxeFxBlockID.Name = "cmbAxeFxBlockID"
        Me.cmbAxeFxBlockID.Size = New System.Drawing.Size(206, 26)
        Me.cmbAxeFxBlockID.TabIndex = 8
        Me.cmbAxeFxBlockID.Visible = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(706, 366)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 14
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butOK.Enabled = False
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(600, 366)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 31)
        Me.butOK.TabIndex = 13
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'labAxeFxBlockID
        '
        Me.labAxeFxBlockID.AutoSize = True
        Me.labAxeFxBlockID.BackColor = System.Drawing.Color.Transparent
        Me.labAxeFxBlockID.Location = New System.Drawing.Point(391, 203)
        Me.labAxeFxBlockID.Name = "labAxeFxBlockID"
        Me.labAxeFxBlockID.Size = New System.Drawing.Size(108, 18)
        Me.labAxeFxBlockID.TabIndex = 7
        Me.labAxeFxBlockID.Text = "Axe-FX Block ID:"
        '
        'grpAxeInfoDefault
        '
        Me.grpAxeInfoDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.grpAxeInfoDefault.Controls.Add(Me.optDefaultOn)
        Me.grpAxeInfoDefault.Controls.Add(Me.optDefaultOff)
        Me.grpAxeInfoDefault.Controls.Add(Me.labAxeInfoDefault)
        Me.grpAxeInfoDefault.Controls.Add(Me.optDefaultPersistent)
        Me.grpAxeInfoDefault.Location = New System.Drawing.Point(34, 332)
        Me.grpAxeInfoDefault.Name = "grpAxeInfoDefault"
        Me.grpAxeInfoDefault.Size = New System.Drawing.Size(537, 81)
        Me.grpAxeInfoDefault.TabIndex = 12
        Me.grpAxeInfoDefault.TabStop = False
        Me.grpAxeInfoDefault.Text = " Default State "
        '
        'optDefaultOn
        '
        Me.optDefaultOn.AutoSize = True
        Me.optDefaultOn.BackColor = System.Drawing.Color.Transparent
        Me.optDefaultOn.Location = New System.Drawing.Point(306, 38)
        Me.optDefaultOn.Name = "optDefaultOn"
        Me.optDefaultOn.Size = New System.Drawing.Size(46, 22)
        Me.optDefaultOn.TabIndex = 2
        Me.optDefaultOn.Text = "ON"
        Me.optDefaultOn.UseVisualStyleBackColor = False
        '
        'optDefaultOff
        '
        Me.optDefaultOff.AutoSize = True
        Me.optDefaultOff.BackColor = System.Drawing.Color.Transparent
        Me.optDefaultOff.Checked = True
        Me.optDefaultOff.Location = New System.Drawing.Point(248, 38)
        Me.optDefaultOff.Name = "optDefaultOff"
        Me.optDefaultOff.Size = New System.Drawing.Size(50, 22)
        Me.optDefaultOff.TabIndex = 1
        Me.optDefaultOff.TabStop = True
        Me.optDefaultOff.Text = "OFF"
        Me.optDefaultOff.UseVisualStyleBackColor = False
        '
        'labAxeInfoDefault
        '
        Me.labAxeInfoDefault.BackColor = System.Drawing.Color.Transparent
        Me.labAxeInfoDefault.Location = New System.Drawing.Point(16, 29)
        Me.labAxeInfoDefault.Name = "labAxeInfoDefault"
        Me.labAxeInfoDefault.Size = New System.Drawing.Size(226, 43)
        Me.labAxeInfoDefault.TabIndex = 0
        Me.labAxeInfoDefault.Text = "If no reply is received from your Axe-FX, assume the effect is:"
        Me.ToolTip1.SetToolTip(Me.labAxeInfoDefault, "For example, caused by an unplugged or faulty MIDI cable.")
        '
        'optDefaultPersistent
        '
        Me.optDefaultPersistent.AutoSize = True
        Me.optDefaultPersistent.BackColor = System.Drawing.Color.Transparent
        Me.optDefaultPersistent.Location = New System.Drawing.Point(360, 38)
        Me.optDefaultPersistent.Name = "optDefaultPersistent"
        Me.optDefaultPersistent.Size = New System.Drawing.Size(165, 22)
        Me.optDefaultPersistent.TabIndex = 3
        Me.optDefaultPersistent.Text = "Persistent (no change)"
        Me.optDefaultPersistent.UseVisualStyleBackColor = False
        '
        'optLooper
        '
        Me.optLooper.AutoSize = True
        Me.optLooper.BackColor = System.Drawing.Color.Transparent
        Me.optLooper.Location = New System.Drawing.Point(34, 268)
        Me.optLooper.Name = "optLooper"
        Me.optLooper.Size = New System.Drawing.Size(155, 22)
        Me.optLooper.TabIndex = 9
        Me.optLooper.TabStop = True
        Me.optLooper.Text = "Axe-FX Looper Mode"
        Me.optLooper.UseVisualStyleBackColor = False
        Me.optLooper.Visible = False
        '
        'labLooper
        '
        Me.labLooper.AutoSize = True
        Me.labLooper.BackColor = System.Drawing.Color.Transparent
        Me.labLooper.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLooper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labLooper.Location = New System.Drawing.Point(50, 293)
        Me.labLooper.Name = "labLooper"
        Me.labLooper.Size = New System.Drawing.Size(306, 18)
        Me.labLooper.TabIndex = 10
        Me.labLooper.Text = "Sets the effect ON if the Axe-FX looper is in mode:"
        Me.labLooper.Visible = False
        '
        'cmbAxeFxLooperMode
        '
        Me.cmbAxeFxLooperMode.BackColor = System.Drawing.Color.White
        Me.cmbAxeFxLooperMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAxeFxLooperMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbAxeFxLooperMode.ForeColor = System.Drawing.Color.Black
        Me.cmbAxeFxLooperMode.FormattingEnabled = True
        Me.cmbAxeFxLooperMode.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbAxeFxLooperMode.Location = New System.Drawing.Point(390, 290)
        Me.cmbAxeFxLooperMode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbAxeFxLooperMode.Name = "cmbAxeFxLooperMode"
        Me.cmbAxeFxLooperMode.Size = New System.Drawing.Size(109, 26)
        Me.cmbAxeFxLooperMode.TabIndex = 11
        Me.cmbAxeFxLooperMode.Visible = False
        '
        'frmAxeFxState
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(833, 431)
        Me.Controls.Add(Me.cmbAxeFxLooperMode)
        Me.Controls.Add(Me.labLooper)
        Me.Controls.Add(Me.optLooper)
        Me.Controls.Add(Me.grpAxeInfoDefault)
        Me.Controls.Add(Me.labAxeFxBlockID)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.cmbAxeFxBlockID)
        Me.Controls.Add(Me.labState)
        Me.Controls.Add(Me.optState)
        Me.Controls.Add(Me.labChannel)
        Me.Controls.Add(Me.optChannel)
        Me.Controls.Add(Me.labScene)
        Me.Controls.Add(Me.optScene)
        Me.Controls.Add(Me.labDesc)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAxeFxState"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Get Axe-FX Info"
        Me.grpAxeInfoDefault.ResumeLayout(False)
        Me.grpAxeInfoDefault.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labDesc As Label
    Friend WithEvents optScene As RadioButton
    Friend WithEvents labScene As Label
    Friend WithEvents labChannel As Label
    Friend WithEvents optChannel As RadioButton
    Friend WithEvents labState As Label
    Friend WithEvents optState As RadioButton
    Friend WithEvents cmbAxeFxBlockID As ComboBox
    Friend WithEvents butCancel As Button
    Friend WithEvents butOK As Button
    Friend WithEvents labAxeFxBlockID As Label
    Friend WithEvents grpAxeInfoDefault As GroupBox
    Friend WithEvents optDefaultOn As RadioButton
    Friend WithEvents optDefaultOff As RadioButton
    Friend WithEvents labAxeInfoDefault As Label
    Friend WithEvents optDefaultPersistent As RadioButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents optLooper As RadioButton
    Friend WithEvents labLooper As Label
    Friend WithEvents cmbAxeFxLooperMode As ComboBox
End Class
