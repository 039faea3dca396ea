<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFallback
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
        Me.labInfo1 = New System.Windows.Forms.Label()
        Me.optNothing = New System.Windows.Forms.RadioButton()
        Me.optBankName = New System.Windows.Forms.RadioButton()
        Me.optPatchName = New System.Windows.Forms.RadioButton()
        Me.optPageName = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.Location = New System.Drawing.Point(358, 29)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 0
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'labInfo1
        '
        Me.labInfo1.AutoSize = True
        Me.labInfo1.BackColor = System.Drawing.Color.Transparent
        Me.labInfo1.Location = New System.Drawing.Point(39, 35)
        Me.labInfo1.Name = "labInfo1"
        Me.labInfo1.Size = New System.Drawing.Size(290, 18)
        Me.labInfo1.TabIndex = 1
        Me.labInfo1.Text = "When the top row has nothing to show, show:"
        '
        'optNothing
        '
        Me.optNothing.AutoSize = True
        Me.optNothing.BackColor = System.Drawing.Color.Transparent
        Me.optNothing.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNothing.Location = New System.Drawing.Point(42, 75)
        Me.optNothing.Margin = New System.Windows.Forms.Padding(4)
        Me.optNothing.Name = "optNothing"
        Me.optNothing.Size = New System.Drawing.Size(110, 22)
        Me.optNothing.TabIndex = 2
        Me.optNothing.Text = "Nothing"
        Me.optNothing.UseVisualStyleBackColor = False
        '
        'optBankName
        '
        Me.optBankName.AutoSize = True
        Me.optBankName.BackColor = System.Drawing.Color.Transparent
        Me.optBankName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBankName.Location = New System.Drawing.Point(42, 105)
        Me.optBankName.Margin = New System.Windows.Forms.Padding(4)
        Me.optBankName.Name = "optBankName"
        Me.optBankName.Size = New System.Drawing.Size(110, 22)
        Me.optBankName.TabIndex = 3
        Me.optBankName.Text = "Bank Name"
        Me.optBankName.UseVisualStyleBackColor = False
        '
        'optPatchName
        '
        Me.optPatchName.AutoSize = True
        Me.optPatchName.BackColor = System.Drawing.Color.Transparent
        Me.optPatchName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPatchName.Location = New System.Drawing.Point(42, 135)
        Me.optPatchName.Margin = New System.Windows.Forms.Padding(4)
        Me.optPatchName.Name = "optPatchName"
        Me.optPatchName.Size = New System.Drawing.Size(110, 22)
        Me.optPatchName.TabIndex = 4
        Me.optPatchName.Text = "Patch Name"
        Me.optPatchName.UseVisualStyleBackColor = False
        '
        'optPageName
        '
        Me.optPageName.AutoSize = True
        Me.optPageName.BackColor = System.Drawing.Color.Transparent
        Me.optPageName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPageName.Location = New System.Drawing.Point(42, 165)
        Me.optPageName.Margin = New System.Windows.Forms.Padding(4)
        Me.optPageName.Name = "optPageName"
        Me.optPageName.Size = New System.Drawing.Size(110, 22)
        Me.optPageName.TabIndex = 5
        Me.optPageName.Text = "Page Name"
        Me.optPageName.UseVisualStyleBackColor = False
        '
        'frmFallback
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(487, 210)
        Me.Controls.Add(Me.optNothing)
        Me.Controls.Add(Me.optBankName)
        Me.Controls.Add(Me.optPatchName)
        Me.Controls.Add(Me.optPageName)
        Me.Controls.Add(Me.labInfo1)
        Me.Controls.Add(Me.butCancel)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFallback"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Display Fallback"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butCancel As Button
    Friend WithEvents labInfo1 As Label
    Friend WithEvents optNothing As RadioButton
    Friend WithEvents optBankName As RadioButton
    Friend WithEvents optPatchName As RadioButton
    Friend WithEvents optPageName As RadioButton
End Class
