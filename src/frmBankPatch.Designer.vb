<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankPatch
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
        Me.chkSetBank = New System.Windows.Forms.CheckBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tssPatchName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.butAll = New System.Windows.Forms.Button()
        Me.butNone = New System.Windows.Forms.Button()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSetBank
        '
        Me.chkSetBank.AutoSize = True
        Me.chkSetBank.BackColor = System.Drawing.Color.Transparent
        Me.chkSetBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSetBank.Location = New System.Drawing.Point(100, 18)
        Me.chkSetBank.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSetBank.Name = "chkSetBank"
        Me.chkSetBank.Size = New System.Drawing.Size(110, 22)
        Me.chkSetBank.TabIndex = 4
        Me.chkSetBank.Text = "Set Bank Also"
        Me.chkSetBank.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(259, 13)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(90, 31)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(355, 13)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 31)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssPatchName})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 520)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(467, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 5
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tssPatchName
        '
        Me.tssPatchName.AutoSize = False
        Me.tssPatchName.BackColor = System.Drawing.Color.Transparent
        Me.tssPatchName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tssPatchName.Name = "tssPatchName"
        Me.tssPatchName.Size = New System.Drawing.Size(81, 17)
        Me.tssPatchName.Text = "   Patch Name"
        Me.tssPatchName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butAll
        '
        Me.butAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butAll.FlatAppearance.BorderSize = 0
        Me.butAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAll.ForeColor = System.Drawing.Color.Black
        Me.butAll.Location = New System.Drawing.Point(12, 14)
        Me.butAll.Name = "butAll"
        Me.butAll.Size = New System.Drawing.Size(64, 28)
        Me.butAll.TabIndex = 2
        Me.butAll.Tag = "All"
        Me.butAll.Text = "All"
        Me.butAll.UseVisualStyleBackColor = False
        Me.butAll.Visible = False
        '
        'butNone
        '
        Me.butNone.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butNone.FlatAppearance.BorderSize = 0
        Me.butNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butNone.ForeColor = System.Drawing.Color.Black
        Me.butNone.Location = New System.Drawing.Point(169, 14)
        Me.butNone.Name = "butNone"
        Me.butNone.Size = New System.Drawing.Size(64, 28)
        Me.butNone.TabIndex = 3
        Me.butNone.Tag = "None"
        Me.butNone.Text = "None"
        Me.butNone.UseVisualStyleBackColor = False
        Me.butNone.Visible = False
        '
        'frmBankPatch
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(467, 542)
        Me.Controls.Add(Me.butNone)
        Me.Controls.Add(Me.butAll)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.chkSetBank)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBankPatch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select MFC Patch"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkSetBank As System.Windows.Forms.CheckBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tssPatchName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents butAll As System.Windows.Forms.Button
    Friend WithEvents butNone As System.Windows.Forms.Button
End Class
