<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmItemOrder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemOrder))
        Me.butDown = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.labMoveInfo = New System.Windows.Forms.Label()
        Me.labTapInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'butDown
        '
        Me.butDown.BackColor = System.Drawing.Color.Transparent
        Me.butDown.FlatAppearance.BorderSize = 0
        Me.butDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butDown.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDown.ForeColor = System.Drawing.Color.Black
        Me.butDown.Location = New System.Drawing.Point(566, 126)
        Me.butDown.Name = "butDown"
        Me.butDown.Size = New System.Drawing.Size(29, 31)
        Me.butDown.TabIndex = 3
        Me.butDown.Tag = "↓"
        Me.butDown.Text = "↓"
        Me.butDown.UseVisualStyleBackColor = False
        '
        'butUp
        '
        Me.butUp.BackColor = System.Drawing.Color.Transparent
        Me.butUp.FlatAppearance.BorderSize = 0
        Me.butUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butUp.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUp.ForeColor = System.Drawing.Color.Black
        Me.butUp.Location = New System.Drawing.Point(566, 89)
        Me.butUp.Name = "butUp"
        Me.butUp.Size = New System.Drawing.Size(29, 31)
        Me.butUp.TabIndex = 2
        Me.butUp.Tag = "↑"
        Me.butUp.Text = "↑"
        Me.butUp.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(629, 60)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 31)
        Me.butCancel.TabIndex = 5
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(629, 23)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(90, 31)
        Me.butOK.TabIndex = 4
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'lstItems
        '
        Me.lstItems.AllowDrop = True
        Me.lstItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lstItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstItems.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstItems.ForeColor = System.Drawing.Color.Black
        Me.lstItems.ItemHeight = 18
        Me.lstItems.Location = New System.Drawing.Point(360, 23)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(200, 200)
        Me.lstItems.TabIndex = 1
        '
        'labMoveInfo
        '
        Me.labMoveInfo.BackColor = System.Drawing.Color.Transparent
        Me.labMoveInfo.Location = New System.Drawing.Point(13, 23)
        Me.labMoveInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labMoveInfo.Name = "labMoveInfo"
        Me.labMoveInfo.Size = New System.Drawing.Size(330, 214)
        Me.labMoveInfo.TabIndex = 0
        Me.labMoveInfo.Text = resources.GetString("labMoveInfo.Text")
        '
        'labTapInfo
        '
        Me.labTapInfo.BackColor = System.Drawing.Color.Transparent
        Me.labTapInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTapInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.labTapInfo.Location = New System.Drawing.Point(602, 150)
        Me.labTapInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labTapInfo.Name = "labTapInfo"
        Me.labTapInfo.Size = New System.Drawing.Size(117, 87)
        Me.labTapInfo.TabIndex = 6
        Me.labTapInfo.Text = "The Tap effect is permanently set as the first effect and cannot be moved"
        Me.labTapInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labTapInfo.Visible = False
        '
        'frmItemOrder
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(745, 241)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butUp)
        Me.Controls.Add(Me.labTapInfo)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.labMoveInfo)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Effects Order"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butDown As Button
    Friend WithEvents butUp As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents butOK As Button
    Friend WithEvents lstItems As ListBox
    Friend WithEvents labMoveInfo As Label
    Friend WithEvents labTapInfo As Label
End Class
