<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMidiDump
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
        Me.labGuide = New System.Windows.Forms.Label()
        Me.cmbMidiOut = New System.Windows.Forms.ComboBox()
        Me.butStart = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.labBorder = New System.Windows.Forms.Label()
        Me.labProgress = New System.Windows.Forms.Label()
        Me.labPct = New System.Windows.Forms.Label()
        Me.labTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labGuide
        '
        Me.labGuide.AutoSize = True
        Me.labGuide.BackColor = System.Drawing.Color.Transparent
        Me.labGuide.Location = New System.Drawing.Point(38, 72)
        Me.labGuide.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labGuide.Name = "labGuide"
        Me.labGuide.Size = New System.Drawing.Size(427, 162)
        Me.labGuide.TabIndex = 1
        Me.labGuide.Text = "1. Connect MIDI OUT from your PC to MIDI IN on your foot controller." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Select your MIDI O" &
    "UT device:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" &
    ". Power on your footcontroller then press the DOWN button." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4.  Send your settin" &
    "gs:"
        '
        'cmbMidiOut
        '
        Me.cmbMidiOut.BackColor = System.Drawing.SystemColors.Control
        Me.cmbMidiOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMidiOut.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbMidiOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMidiOut.FormattingEnabled = True
        Me.cmbMidiOut.Location = New System.Drawing.Point(219, 135)
        Me.cmbMidiOut.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbMidiOut.Name = "cmbMidiOut"
        Me.cmbMidiOut.Size = New System.Drawing.Size(249, 26)
        Me.cmbMidiOut.TabIndex = 2
        '
        'butStart
        '
        Me.butStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butStart.Enabled = False
        Me.butStart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butStart.ForeColor = System.Drawing.Color.Black
        Me.butStart.Location = New System.Drawing.Point(263, 213)
        Me.butStart.Name = "butStart"
        Me.butStart.Size = New System.Drawing.Size(95, 31)
        Me.butStart.TabIndex = 3
        Me.butStart.Text = "Start"
        Me.butStart.UseVisualStyleBackColor = False
        '
        'butClose
        '
        Me.butClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butClose.ForeColor = System.Drawing.Color.Black
        Me.butClose.Location = New System.Drawing.Point(374, 213)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(94, 31)
        Me.butClose.TabIndex = 4
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = False
        '
        'labBorder
        '
        Me.labBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labBorder.Location = New System.Drawing.Point(38, 256)
        Me.labBorder.Name = "labBorder"
        Me.labBorder.Size = New System.Drawing.Size(431, 14)
        Me.labBorder.TabIndex = 7
        '
        'labProgress
        '
        Me.labProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.labProgress.Location = New System.Drawing.Point(39, 257)
        Me.labProgress.Name = "labProgress"
        Me.labProgress.Size = New System.Drawing.Size(429, 12)
        Me.labProgress.TabIndex = 5
        '
        'labPct
        '
        Me.labPct.AutoSize = True
        Me.labPct.BackColor = System.Drawing.Color.Transparent
        Me.labPct.Location = New System.Drawing.Point(475, 255)
        Me.labPct.Name = "labPct"
        Me.labPct.Size = New System.Drawing.Size(26, 18)
        Me.labPct.TabIndex = 6
        Me.labPct.Text = "0%"
        '
        'labTitle
        '
        Me.labTitle.AutoSize = True
        Me.labTitle.BackColor = System.Drawing.Color.Transparent
        Me.labTitle.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitle.Location = New System.Drawing.Point(38, 28)
        Me.labTitle.Name = "labTitle"
        Me.labTitle.Size = New System.Drawing.Size(372, 23)
        Me.labTitle.TabIndex = 0
        Me.labTitle.Text = "Send Settings to your Foot Controller via MIDI"
        '
        'frmMidiDump
        '
        Me.AcceptButton = Me.butStart
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(526, 287)
        Me.Controls.Add(Me.labTitle)
        Me.Controls.Add(Me.labPct)
        Me.Controls.Add(Me.labProgress)
        Me.Controls.Add(Me.labBorder)
        Me.Controls.Add(Me.butStart)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.cmbMidiOut)
        Me.Controls.Add(Me.labGuide)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMidiDump"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Settings to MFC"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labGuide As System.Windows.Forms.Label
    Friend WithEvents cmbMidiOut As System.Windows.Forms.ComboBox
    Friend WithEvents butStart As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents labBorder As System.Windows.Forms.Label
    Friend WithEvents labProgress As System.Windows.Forms.Label
    Friend WithEvents labPct As System.Windows.Forms.Label
    Friend WithEvents labTitle As System.Windows.Forms.Label

End Class
