<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllPatches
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
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.chkFromReset = New System.Windows.Forms.CheckBox()
        Me.labDesc = New System.Windows.Forms.Label()
        Me.chkFromToggle = New System.Windows.Forms.CheckBox()
        Me.optBankNow = New System.Windows.Forms.RadioButton()
        Me.optBankAll = New System.Windows.Forms.RadioButton()
        Me.chkFromBacktrack = New System.Windows.Forms.CheckBox()
        Me.chkFromEffect = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.Enabled = False
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(287, 290)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(89, 31)
        Me.butOK.TabIndex = 6
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(193, 290)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(89, 31)
        Me.butCancel.TabIndex = 5
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'chkFromReset
        '
        Me.chkFromReset.AutoSize = True
        Me.chkFromReset.ForeColor = System.Drawing.Color.Black
        Me.chkFromReset.Location = New System.Drawing.Point(31, 157)
        Me.chkFromReset.Name = "chkFromReset"
        Me.chkFromReset.Size = New System.Drawing.Size(279, 22)
        Me.chkFromReset.TabIndex = 3
        Me.chkFromReset.Text = "for patches that currently reset the patch"
        Me.chkFromReset.UseVisualStyleBackColor = True
        '
        'labDesc
        '
        Me.labDesc.BackColor = System.Drawing.Color.Transparent
        Me.labDesc.ForeColor = System.Drawing.Color.Black
        Me.labDesc.Location = New System.Drawing.Point(28, 19)
        Me.labDesc.Name = "labDesc"
        Me.labDesc.Size = New System.Drawing.Size(348, 50)
        Me.labDesc.TabIndex = 0
        Me.labDesc.Text = "When selecting the current patch again, set all patches to backtrack ..."
        '
        'chkFromToggle
        '
        Me.chkFromToggle.AutoSize = True
        Me.chkFromToggle.ForeColor = System.Drawing.Color.Black
        Me.chkFromToggle.Location = New System.Drawing.Point(30, 213)
        Me.chkFromToggle.Name = "chkFromToggle"
        Me.chkFromToggle.Size = New System.Drawing.Size(346, 22)
        Me.chkFromToggle.TabIndex = 4
        Me.chkFromToggle.Text = "for patches that currently toggle to a different patch"
        Me.chkFromToggle.UseVisualStyleBackColor = True
        '
        'optBankNow
        '
        Me.optBankNow.AutoSize = True
        Me.optBankNow.Checked = True
        Me.optBankNow.ForeColor = System.Drawing.Color.Black
        Me.optBankNow.Location = New System.Drawing.Point(30, 82)
        Me.optBankNow.Name = "optBankNow"
        Me.optBankNow.Size = New System.Drawing.Size(129, 22)
        Me.optBankNow.TabIndex = 1
        Me.optBankNow.TabStop = True
        Me.optBankNow.Text = "in current Bank Z"
        Me.optBankNow.UseVisualStyleBackColor = True
        '
        'optBankAll
        '
        Me.optBankAll.AutoSize = True
        Me.optBankAll.ForeColor = System.Drawing.Color.Black
        Me.optBankAll.Location = New System.Drawing.Point(30, 110)
        Me.optBankAll.Name = "optBankAll"
        Me.optBankAll.Size = New System.Drawing.Size(101, 22)
        Me.optBankAll.TabIndex = 2
        Me.optBankAll.Text = "in ALL Banks"
        Me.optBankAll.UseVisualStyleBackColor = True
        '
        'chkFromBacktrack
        '
        Me.chkFromBacktrack.AutoSize = True
        Me.chkFromBacktrack.ForeColor = System.Drawing.Color.Black
        Me.chkFromBacktrack.Location = New System.Drawing.Point(30, 185)
        Me.chkFromBacktrack.Name = "chkFromBacktrack"
        Me.chkFromBacktrack.Size = New System.Drawing.Size(244, 22)
        Me.chkFromBacktrack.TabIndex = 7
        Me.chkFromBacktrack.Text = "for patches that currently backtrack"
        Me.chkFromBacktrack.UseVisualStyleBackColor = True
        '
        'chkFromEffect
        '
        Me.chkFromEffect.AutoSize = True
        Me.chkFromEffect.ForeColor = System.Drawing.Color.Black
        Me.chkFromEffect.Location = New System.Drawing.Point(31, 241)
        Me.chkFromEffect.Name = "chkFromEffect"
        Me.chkFromEffect.Size = New System.Drawing.Size(282, 22)
        Me.chkFromEffect.TabIndex = 8
        Me.chkFromEffect.Text = "for patches that currently toggle an effect"
        Me.chkFromEffect.UseVisualStyleBackColor = True
        '
        'frmAllPatches
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(402, 341)
        Me.Controls.Add(Me.chkFromEffect)
        Me.Controls.Add(Me.chkFromBacktrack)
        Me.Controls.Add(Me.optBankAll)
        Me.Controls.Add(Me.optBankNow)
        Me.Controls.Add(Me.chkFromToggle)
        Me.Controls.Add(Me.labDesc)
        Me.Controls.Add(Me.chkFromReset)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAllPatches"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reselecting the Current Patch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents chkFromReset As System.Windows.Forms.CheckBox
    Friend WithEvents labDesc As System.Windows.Forms.Label
    Friend WithEvents chkFromToggle As System.Windows.Forms.CheckBox
    Friend WithEvents optBankNow As System.Windows.Forms.RadioButton
    Friend WithEvents optBankAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkFromBacktrack As System.Windows.Forms.CheckBox
    Friend WithEvents chkFromEffect As System.Windows.Forms.CheckBox
End Class
