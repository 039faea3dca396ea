<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFsw2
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
        Me.labOrHold = New System.Windows.Forms.Label()
        Me.labAndHold = New System.Windows.Forms.Label()
        Me.labInfo1 = New System.Windows.Forms.Label()
        Me.optAndHold = New System.Windows.Forms.RadioButton()
        Me.optOrHold = New System.Windows.Forms.RadioButton()
        Me.optDummy = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.Location = New System.Drawing.Point(648, 29)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 6
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'labOrHold
        '
        Me.labOrHold.AutoSize = True
        Me.labOrHold.BackColor = System.Drawing.Color.Transparent
        Me.labOrHold.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labOrHold.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labOrHold.Location = New System.Drawing.Point(58, 101)
        Me.labOrHold.Name = "labOrHold"
        Me.labOrHold.Size = New System.Drawing.Size(620, 18)
        Me.labOrHold.TabIndex = 3
        Me.labOrHold.Text = "Press & release footswitch for the main function OR hold footswitch down for the hold function instead"
        Me.labOrHold.UseMnemonic = False
        '
        'labAndHold
        '
        Me.labAndHold.AutoSize = True
        Me.labAndHold.BackColor = System.Drawing.Color.Transparent
        Me.labAndHold.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAndHold.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labAndHold.Location = New System.Drawing.Point(58, 159)
        Me.labAndHold.Name = "labAndHold"
        Me.labAndHold.Size = New System.Drawing.Size(640, 18)
        Me.labAndHold.TabIndex = 5
        Me.labAndHold.Text = "Press footswitch for the main function AND optionally hold footswitch down for the hold function as well"
        Me.labAndHold.UseMnemonic = False
        '
        'labInfo1
        '
        Me.labInfo1.AutoSize = True
        Me.labInfo1.BackColor = System.Drawing.Color.Transparent
        Me.labInfo1.Location = New System.Drawing.Point(39, 35)
        Me.labInfo1.Name = "labInfo1"
        Me.labInfo1.Size = New System.Drawing.Size(280, 18)
        Me.labInfo1.TabIndex = 1
        Me.labInfo1.Text = "Main function is Effect 1,  hold function is Effect 2"
        Me.labInfo1.UseMnemonic = False
        '
        'optAndHold
        '
        Me.optAndHold.AutoSize = True
        Me.optAndHold.BackColor = System.Drawing.Color.Transparent
        Me.optAndHold.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAndHold.Location = New System.Drawing.Point(42, 133)
        Me.optAndHold.Margin = New System.Windows.Forms.Padding(4)
        Me.optAndHold.Name = "optAndHold"
        Me.optAndHold.Size = New System.Drawing.Size(98, 22)
        Me.optAndHold.TabIndex = 4
        Me.optAndHold.Text = "And Hold ..."
        Me.optAndHold.UseVisualStyleBackColor = False
        '
        'optOrHold
        '
        Me.optOrHold.AutoSize = True
        Me.optOrHold.BackColor = System.Drawing.Color.Transparent
        Me.optOrHold.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOrHold.Location = New System.Drawing.Point(42, 75)
        Me.optOrHold.Margin = New System.Windows.Forms.Padding(4)
        Me.optOrHold.Name = "optOrHold"
        Me.optOrHold.Size = New System.Drawing.Size(88, 22)
        Me.optOrHold.TabIndex = 2
        Me.optOrHold.Text = "Or Hold ..."
        Me.optOrHold.UseVisualStyleBackColor = False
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
        'frmFsw2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(777, 195)
        Me.Controls.Add(Me.optDummy)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.labOrHold)
        Me.Controls.Add(Me.labAndHold)
        Me.Controls.Add(Me.labInfo1)
        Me.Controls.Add(Me.optAndHold)
        Me.Controls.Add(Me.optOrHold)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFsw2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Hold Function Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butCancel As Button
    Friend WithEvents labOrHold As Label
    Friend WithEvents labAndHold As Label
    Friend WithEvents labInfo1 As Label
    Friend WithEvents optAndHold As RadioButton
    Friend WithEvents optOrHold As RadioButton
    Friend WithEvents optDummy As RadioButton
End Class
