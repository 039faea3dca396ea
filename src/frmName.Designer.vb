<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmName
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
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.spnCcNumber = New System.Windows.Forms.NumericUpDown()
        Me.labCcNumber = New System.Windows.Forms.Label()
        Me.labCCValueOn = New System.Windows.Forms.Label()
        Me.spnEffectOn = New System.Windows.Forms.NumericUpDown()
        Me.pnlEffects = New System.Windows.Forms.Panel()
        Me.chkEffectOff = New System.Windows.Forms.CheckBox()
        Me.spnEffectOff = New System.Windows.Forms.NumericUpDown()
        CType(Me.spnCcNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spnEffectOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEffects.SuspendLayout()
        CType(Me.spnEffectOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(49, 48)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(132, 26)
        Me.txtName.TabIndex = 1
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(227, 82)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 31)
        Me.butCancel.TabIndex = 7
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.Enabled = False
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(227, 45)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(90, 31)
        Me.butOK.TabIndex = 6
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(46, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Name"
        '
        'spnCcNumber
        '
        Me.spnCcNumber.Location = New System.Drawing.Point(127, 116)
        Me.spnCcNumber.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnCcNumber.Name = "spnCcNumber"
        Me.spnCcNumber.Size = New System.Drawing.Size(54, 26)
        Me.spnCcNumber.TabIndex = 4
        '
        'labCcNumber
        '
        Me.labCcNumber.AutoSize = True
        Me.labCcNumber.BackColor = System.Drawing.Color.Transparent
        Me.labCcNumber.Location = New System.Drawing.Point(46, 95)
        Me.labCcNumber.Name = "labCcNumber"
        Me.labCcNumber.Size = New System.Drawing.Size(116, 18)
        Me.labCcNumber.TabIndex = 3
        Me.labCcNumber.Text = "Effect CC Number"
        '
        'labCCValueOn
        '
        Me.labCCValueOn.AutoSize = True
        Me.labCCValueOn.BackColor = System.Drawing.Color.Transparent
        Me.labCCValueOn.Location = New System.Drawing.Point(28, 4)
        Me.labCCValueOn.Name = "labCCValueOn"
        Me.labCCValueOn.Size = New System.Drawing.Size(104, 18)
        Me.labCCValueOn.TabIndex = 0
        Me.labCCValueOn.Text = "Effect ON Value"
        '
        'spnEffectOn
        '
        Me.spnEffectOn.Location = New System.Drawing.Point(109, 25)
        Me.spnEffectOn.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnEffectOn.Name = "spnEffectOn"
        Me.spnEffectOn.Size = New System.Drawing.Size(54, 26)
        Me.spnEffectOn.TabIndex = 1
        '
        'pnlEffects
        '
        Me.pnlEffects.Controls.Add(Me.chkEffectOff)
        Me.pnlEffects.Controls.Add(Me.spnEffectOff)
        Me.pnlEffects.Controls.Add(Me.spnEffectOn)
        Me.pnlEffects.Controls.Add(Me.labCCValueOn)
        Me.pnlEffects.Location = New System.Drawing.Point(18, 153)
        Me.pnlEffects.Name = "pnlEffects"
        Me.pnlEffects.Size = New System.Drawing.Size(190, 123)
        Me.pnlEffects.TabIndex = 5
        '
        'chkEffectOff
        '
        Me.chkEffectOff.AutoSize = True
        Me.chkEffectOff.BackColor = System.Drawing.Color.Transparent
        Me.chkEffectOff.Checked = True
        Me.chkEffectOff.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEffectOff.Location = New System.Drawing.Point(12, 57)
        Me.chkEffectOff.Name = "chkEffectOff"
        Me.chkEffectOff.Size = New System.Drawing.Size(127, 22)
        Me.chkEffectOff.TabIndex = 2
        Me.chkEffectOff.Text = "Effect OFF Value"
        Me.chkEffectOff.UseVisualStyleBackColor = False
        '
        'spnEffectOff
        '
        Me.spnEffectOff.Location = New System.Drawing.Point(109, 85)
        Me.spnEffectOff.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.spnEffectOff.Name = "spnEffectOff"
        Me.spnEffectOff.Size = New System.Drawing.Size(54, 26)
        Me.spnEffectOff.TabIndex = 3
        '
        'frmName
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(342, 278)
        Me.Controls.Add(Me.pnlEffects)
        Me.Controls.Add(Me.labCcNumber)
        Me.Controls.Add(Me.spnCcNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtName)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Name"
        CType(Me.spnCcNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnEffectOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEffects.ResumeLayout(False)
        Me.pnlEffects.PerformLayout()
        CType(Me.spnEffectOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents spnCcNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents labCcNumber As System.Windows.Forms.Label
    Friend WithEvents labCCValueOn As System.Windows.Forms.Label
    Friend WithEvents spnEffectOn As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlEffects As System.Windows.Forms.Panel
    Friend WithEvents chkEffectOff As System.Windows.Forms.CheckBox
    Friend WithEvents spnEffectOff As System.Windows.Forms.NumericUpDown
End Class
