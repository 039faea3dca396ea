<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPedal2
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
		Me.butCancel = New System.Windows.Forms.Button()
		Me.labPedalSwitch = New System.Windows.Forms.Label()
		Me.labPedalDual = New System.Windows.Forms.Label()
		Me.labInfo1 = New System.Windows.Forms.Label()
		Me.optPedalDual = New System.Windows.Forms.RadioButton()
		Me.optPedalSwitch = New System.Windows.Forms.RadioButton()
		Me.optDummy = New System.Windows.Forms.RadioButton()
		Me.SuspendLayout()
		'
		'butCancel
		'
		Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.butCancel.Location = New System.Drawing.Point(358, 29)
		Me.butCancel.Name = "butCancel"
		Me.butCancel.Size = New System.Drawing.Size(100, 31)
		Me.butCancel.TabIndex = 6
		Me.butCancel.Text = "Cancel"
		Me.butCancel.UseVisualStyleBackColor = True
		'
		'labPedalSwitch
		'
		Me.labPedalSwitch.AutoSize = True
		Me.labPedalSwitch.BackColor = System.Drawing.Color.Transparent
		Me.labPedalSwitch.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labPedalSwitch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
		Me.labPedalSwitch.Location = New System.Drawing.Point(58, 101)
		Me.labPedalSwitch.Name = "labPedalSwitch"
		Me.labPedalSwitch.Size = New System.Drawing.Size(281, 18)
		Me.labPedalSwitch.TabIndex = 3
		Me.labPedalSwitch.Text = "Effects can switch the pedal between A and B"
		'
		'labPedalDual
		'
		Me.labPedalDual.AutoSize = True
		Me.labPedalDual.BackColor = System.Drawing.Color.Transparent
		Me.labPedalDual.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labPedalDual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
		Me.labPedalDual.Location = New System.Drawing.Point(58, 159)
		Me.labPedalDual.Name = "labPedalDual"
		Me.labPedalDual.Size = New System.Drawing.Size(188, 18)
		Me.labPedalDual.TabIndex = 5
		Me.labPedalDual.Text = "Pedals A and B work together"
		Me.labPedalDual.UseMnemonic = False
		'
		'labInfo1
		'
		Me.labInfo1.AutoSize = True
		Me.labInfo1.BackColor = System.Drawing.Color.Transparent
		Me.labInfo1.Location = New System.Drawing.Point(39, 35)
		Me.labInfo1.Name = "labInfo1"
		Me.labInfo1.Size = New System.Drawing.Size(215, 18)
		Me.labInfo1.TabIndex = 1
		Me.labInfo1.Text = "Pedal A is Volume, pedal B is Wah"
		'
		'optPedalDual
		'
		Me.optPedalDual.AutoSize = True
		Me.optPedalDual.BackColor = System.Drawing.Color.Transparent
		Me.optPedalDual.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPedalDual.Location = New System.Drawing.Point(42, 133)
		Me.optPedalDual.Margin = New System.Windows.Forms.Padding(4)
		Me.optPedalDual.Name = "optPedalDual"
		Me.optPedalDual.Size = New System.Drawing.Size(107, 22)
		Me.optPedalDual.TabIndex = 4
		Me.optPedalDual.Text = "Dual Pedal ..."
		Me.optPedalDual.UseVisualStyleBackColor = False
		'
		'optPedalSwitch
		'
		Me.optPedalSwitch.AutoSize = True
		Me.optPedalSwitch.BackColor = System.Drawing.Color.Transparent
		Me.optPedalSwitch.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPedalSwitch.Location = New System.Drawing.Point(42, 75)
		Me.optPedalSwitch.Margin = New System.Windows.Forms.Padding(4)
		Me.optPedalSwitch.Name = "optPedalSwitch"
		Me.optPedalSwitch.Size = New System.Drawing.Size(139, 22)
		Me.optPedalSwitch.TabIndex = 2
		Me.optPedalSwitch.Text = "Effect Switching ..."
		Me.optPedalSwitch.UseVisualStyleBackColor = False
		'
		'optDummy
		'
		Me.optDummy.AutoSize = True
		Me.optDummy.Checked = True
		Me.optDummy.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDummy.Location = New System.Drawing.Point(18, 273)
		Me.optDummy.Margin = New System.Windows.Forms.Padding(4)
		Me.optDummy.Name = "optDummy"
		Me.optDummy.Size = New System.Drawing.Size(74, 22)
		Me.optDummy.TabIndex = 0
		Me.optDummy.TabStop = True
		Me.optDummy.Text = "Dummy"
		Me.optDummy.UseVisualStyleBackColor = True
		'
		'frmPedal2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
		Me.CancelButton = Me.butCancel
		Me.ClientSize = New System.Drawing.Size(487, 195)
		Me.Controls.Add(Me.optDummy)
		Me.Controls.Add(Me.butCancel)
		Me.Controls.Add(Me.labPedalSwitch)
		Me.Controls.Add(Me.labPedalDual)
		Me.Controls.Add(Me.labInfo1)
		Me.Controls.Add(Me.optPedalDual)
		Me.Controls.Add(Me.optPedalSwitch)
		Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.Color.Black
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPedal2"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Select 2nd Pedal Type"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

    Friend WithEvents butCancel As Button
    Friend WithEvents labPedalSwitch As Label
    Friend WithEvents labPedalDual As Label
    Friend WithEvents labInfo1 As Label
    Friend WithEvents optPedalDual As RadioButton
    Friend WithEvents optPedalSwitch As RadioButton
    Friend WithEvents optDummy As RadioButton
End Class
