<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPagePause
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
        Me.components = New System.ComponentModel.Container()
        Me.butStart = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.labGuide = New System.Windows.Forms.Label()
        Me.spnPauseMSec = New System.Windows.Forms.NumericUpDown()
        Me.labMS = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butDefault = New System.Windows.Forms.Button()
        CType(Me.spnPauseMSec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butStart
        '
        Me.butStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butStart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butStart.ForeColor = System.Drawing.Color.Black
        Me.butStart.Location = New System.Drawing.Point(418, 26)
        Me.butStart.Name = "butStart"
        Me.butStart.Size = New System.Drawing.Size(93, 31)
        Me.butStart.TabIndex = 3
        Me.butStart.Text = "Start"
        Me.butStart.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(418, 63)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(93, 31)
        Me.butCancel.TabIndex = 4
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'labGuide
        '
        Me.labGuide.BackColor = System.Drawing.Color.Transparent
        Me.labGuide.Location = New System.Drawing.Point(29, 26)
        Me.labGuide.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labGuide.Name = "labGuide"
        Me.labGuide.Size = New System.Drawing.Size(358, 96)
        Me.labGuide.TabIndex = 0
        Me.labGuide.Text = "This editor sends its settings to your MFC via multiple MIDI System Exclusive mes" &
    "sages." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can adjust the time between messages here:"
        '
        'spnPauseMSec
        '
        Me.spnPauseMSec.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.spnPauseMSec.Location = New System.Drawing.Point(110, 106)
        Me.spnPauseMSec.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.spnPauseMSec.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.spnPauseMSec.Name = "spnPauseMSec"
        Me.spnPauseMSec.Size = New System.Drawing.Size(54, 26)
        Me.spnPauseMSec.TabIndex = 1
        Me.spnPauseMSec.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'labMS
        '
        Me.labMS.AutoSize = True
        Me.labMS.BackColor = System.Drawing.Color.Transparent
        Me.labMS.Location = New System.Drawing.Point(170, 108)
        Me.labMS.Name = "labMS"
        Me.labMS.Size = New System.Drawing.Size(86, 18)
        Me.labMS.TabIndex = 2
        Me.labMS.Text = "milliseconds"
        '
        'butDefault
        '
        Me.butDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butDefault.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butDefault.ForeColor = System.Drawing.Color.Black
        Me.butDefault.Location = New System.Drawing.Point(418, 100)
        Me.butDefault.Name = "butDefault"
        Me.butDefault.Size = New System.Drawing.Size(93, 31)
        Me.butDefault.TabIndex = 5
        Me.butDefault.Text = "Set Default"
        Me.butDefault.UseVisualStyleBackColor = False
        '
        'frmPagePause
        '
        Me.AcceptButton = Me.butStart
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(549, 154)
        Me.Controls.Add(Me.butDefault)
        Me.Controls.Add(Me.labMS)
        Me.Controls.Add(Me.spnPauseMSec)
        Me.Controls.Add(Me.labGuide)
        Me.Controls.Add(Me.butStart)
        Me.Controls.Add(Me.butCancel)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPagePause"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pause Between MIDI Messages"
        CType(Me.spnPauseMSec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butStart As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents labGuide As Label
    Friend WithEvents spnPauseMSec As NumericUpDown
    Friend WithEvents labMS As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents butDefault As Button
End Class
