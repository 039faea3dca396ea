<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayoutCopy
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
        Me.labPageBank = New System.Windows.Forms.Label()
        Me.cmbPageName = New System.Windows.Forms.ComboBox()
        Me.chkFsw01 = New System.Windows.Forms.CheckBox()
        Me.chkFsw02 = New System.Windows.Forms.CheckBox()
        Me.chkFsw04 = New System.Windows.Forms.CheckBox()
        Me.chkFsw03 = New System.Windows.Forms.CheckBox()
        Me.chkFsw06 = New System.Windows.Forms.CheckBox()
        Me.chkFsw05 = New System.Windows.Forms.CheckBox()
        Me.chkFsw12 = New System.Windows.Forms.CheckBox()
        Me.chkFsw11 = New System.Windows.Forms.CheckBox()
        Me.chkFsw10 = New System.Windows.Forms.CheckBox()
        Me.chkFsw09 = New System.Windows.Forms.CheckBox()
        Me.chkFsw08 = New System.Windows.Forms.CheckBox()
        Me.chkFsw07 = New System.Windows.Forms.CheckBox()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.labInfo = New System.Windows.Forms.Label()
        Me.butNone = New System.Windows.Forms.Button()
        Me.butAll = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labPageBank
        '
        Me.labPageBank.BackColor = System.Drawing.Color.Transparent
        Me.labPageBank.Location = New System.Drawing.Point(29, 33)
        Me.labPageBank.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPageBank.Name = "labPageBank"
        Me.labPageBank.Size = New System.Drawing.Size(174, 18)
        Me.labPageBank.TabIndex = 0
        Me.labPageBank.Text = "Copy Footswitches From"
        '
        'cmbPageName
        '
        Me.cmbPageName.BackColor = System.Drawing.Color.White
        Me.cmbPageName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbPageName.ForeColor = System.Drawing.Color.Black
        Me.cmbPageName.FormattingEnabled = True
        Me.cmbPageName.Items.AddRange(New Object() {"No Change", "Bank A", "Bank B", "Bank C", "Bank D", "Bank E", "Bank F", "Bank G", "Bank H", "Bank I", "Bank J", "Bank K", "Bank L", "Bank M", "Bann N", "Bank O", "Bank P"})
        Me.cmbPageName.Location = New System.Drawing.Point(211, 30)
        Me.cmbPageName.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.cmbPageName.Name = "cmbPageName"
        Me.cmbPageName.Size = New System.Drawing.Size(200, 26)
        Me.cmbPageName.TabIndex = 1
        '
        'chkFsw01
        '
        Me.chkFsw01.BackColor = System.Drawing.Color.Gray
        Me.chkFsw01.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw01.ForeColor = System.Drawing.Color.White
        Me.chkFsw01.Location = New System.Drawing.Point(32, 121)
        Me.chkFsw01.Name = "chkFsw01"
        Me.chkFsw01.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw01.TabIndex = 10
        Me.chkFsw01.Text = "1"
        Me.chkFsw01.UseVisualStyleBackColor = False
        '
        'chkFsw02
        '
        Me.chkFsw02.BackColor = System.Drawing.Color.Gray
        Me.chkFsw02.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw02.ForeColor = System.Drawing.Color.White
        Me.chkFsw02.Location = New System.Drawing.Point(135, 121)
        Me.chkFsw02.Name = "chkFsw02"
        Me.chkFsw02.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw02.TabIndex = 11
        Me.chkFsw02.Text = "2"
        Me.chkFsw02.UseVisualStyleBackColor = False
        '
        'chkFsw04
        '
        Me.chkFsw04.BackColor = System.Drawing.Color.Gray
        Me.chkFsw04.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw04.ForeColor = System.Drawing.Color.White
        Me.chkFsw04.Location = New System.Drawing.Point(341, 121)
        Me.chkFsw04.Name = "chkFsw04"
        Me.chkFsw04.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw04.TabIndex = 13
        Me.chkFsw04.Text = "4"
        Me.chkFsw04.UseVisualStyleBackColor = False
        '
        'chkFsw03
        '
        Me.chkFsw03.BackColor = System.Drawing.Color.Gray
        Me.chkFsw03.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw03.ForeColor = System.Drawing.Color.White
        Me.chkFsw03.Location = New System.Drawing.Point(238, 121)
        Me.chkFsw03.Name = "chkFsw03"
        Me.chkFsw03.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw03.TabIndex = 12
        Me.chkFsw03.Text = "3"
        Me.chkFsw03.UseVisualStyleBackColor = False
        '
        'chkFsw06
        '
        Me.chkFsw06.BackColor = System.Drawing.Color.Gray
        Me.chkFsw06.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw06.ForeColor = System.Drawing.Color.White
        Me.chkFsw06.Location = New System.Drawing.Point(547, 121)
        Me.chkFsw06.Name = "chkFsw06"
        Me.chkFsw06.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw06.TabIndex = 15
        Me.chkFsw06.Text = "6"
        Me.chkFsw06.UseVisualStyleBackColor = False
        '
        'chkFsw05
        '
        Me.chkFsw05.BackColor = System.Drawing.Color.Gray
        Me.chkFsw05.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw05.ForeColor = System.Drawing.Color.White
        Me.chkFsw05.Location = New System.Drawing.Point(444, 121)
        Me.chkFsw05.Name = "chkFsw05"
        Me.chkFsw05.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw05.TabIndex = 14
        Me.chkFsw05.Text = "5"
        Me.chkFsw05.UseVisualStyleBackColor = False
        '
        'chkFsw12
        '
        Me.chkFsw12.BackColor = System.Drawing.Color.Gray
        Me.chkFsw12.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw12.ForeColor = System.Drawing.Color.White
        Me.chkFsw12.Location = New System.Drawing.Point(547, 75)
        Me.chkFsw12.Name = "chkFsw12"
        Me.chkFsw12.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw12.TabIndex = 9
        Me.chkFsw12.Text = "12"
        Me.chkFsw12.UseVisualStyleBackColor = False
        '
        'chkFsw11
        '
        Me.chkFsw11.BackColor = System.Drawing.Color.Gray
        Me.chkFsw11.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw11.ForeColor = System.Drawing.Color.White
        Me.chkFsw11.Location = New System.Drawing.Point(444, 75)
        Me.chkFsw11.Name = "chkFsw11"
        Me.chkFsw11.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw11.TabIndex = 8
        Me.chkFsw11.Text = "11"
        Me.chkFsw11.UseVisualStyleBackColor = False
        '
        'chkFsw10
        '
        Me.chkFsw10.BackColor = System.Drawing.Color.Gray
        Me.chkFsw10.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw10.ForeColor = System.Drawing.Color.White
        Me.chkFsw10.Location = New System.Drawing.Point(341, 75)
        Me.chkFsw10.Name = "chkFsw10"
        Me.chkFsw10.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw10.TabIndex = 7
        Me.chkFsw10.Text = "10"
        Me.chkFsw10.UseVisualStyleBackColor = False
        '
        'chkFsw09
        '
        Me.chkFsw09.BackColor = System.Drawing.Color.Gray
        Me.chkFsw09.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw09.ForeColor = System.Drawing.Color.White
        Me.chkFsw09.Location = New System.Drawing.Point(238, 75)
        Me.chkFsw09.Name = "chkFsw09"
        Me.chkFsw09.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw09.TabIndex = 6
        Me.chkFsw09.Text = "9"
        Me.chkFsw09.UseVisualStyleBackColor = False
        '
        'chkFsw08
        '
        Me.chkFsw08.BackColor = System.Drawing.Color.Gray
        Me.chkFsw08.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw08.ForeColor = System.Drawing.Color.White
        Me.chkFsw08.Location = New System.Drawing.Point(135, 75)
        Me.chkFsw08.Name = "chkFsw08"
        Me.chkFsw08.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw08.TabIndex = 5
        Me.chkFsw08.Text = "8"
        Me.chkFsw08.UseVisualStyleBackColor = False
        '
        'chkFsw07
        '
        Me.chkFsw07.BackColor = System.Drawing.Color.Gray
        Me.chkFsw07.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFsw07.ForeColor = System.Drawing.Color.White
        Me.chkFsw07.Location = New System.Drawing.Point(32, 75)
        Me.chkFsw07.Name = "chkFsw07"
        Me.chkFsw07.Size = New System.Drawing.Size(97, 20)
        Me.chkFsw07.TabIndex = 4
        Me.chkFsw07.Text = "7"
        Me.chkFsw07.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(678, 64)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 31)
        Me.butCancel.TabIndex = 18
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Me.butOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butOK.Enabled = False
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(678, 27)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(90, 31)
        Me.butOK.TabIndex = 17
        Me.butOK.Text = "Copy"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'labInfo
        '
        Me.labInfo.BackColor = System.Drawing.Color.Transparent
        Me.labInfo.Location = New System.Drawing.Point(29, 161)
        Me.labInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(615, 25)
        Me.labInfo.TabIndex = 16
        Me.labInfo.Text = "Select which footswitches you'd like to copy to page X."
        Me.labInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butNone
        '
        Me.butNone.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butNone.FlatAppearance.BorderSize = 0
        Me.butNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butNone.ForeColor = System.Drawing.Color.Black
        Me.butNone.Location = New System.Drawing.Point(547, 27)
        Me.butNone.Name = "butNone"
        Me.butNone.Size = New System.Drawing.Size(97, 31)
        Me.butNone.TabIndex = 3
        Me.butNone.Text = "None"
        Me.butNone.UseVisualStyleBackColor = False
        '
        'butAll
        '
        Me.butAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.butAll.FlatAppearance.BorderSize = 0
        Me.butAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAll.ForeColor = System.Drawing.Color.Black
        Me.butAll.Location = New System.Drawing.Point(444, 27)
        Me.butAll.Name = "butAll"
        Me.butAll.Size = New System.Drawing.Size(97, 31)
        Me.butAll.TabIndex = 2
        Me.butAll.Text = "All"
        Me.butAll.UseVisualStyleBackColor = False
        '
        'frmLayoutCopy
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(799, 194)
        Me.Controls.Add(Me.butNone)
        Me.Controls.Add(Me.butAll)
        Me.Controls.Add(Me.labInfo)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.chkFsw12)
        Me.Controls.Add(Me.chkFsw11)
        Me.Controls.Add(Me.chkFsw10)
        Me.Controls.Add(Me.chkFsw09)
        Me.Controls.Add(Me.chkFsw08)
        Me.Controls.Add(Me.chkFsw07)
        Me.Controls.Add(Me.chkFsw06)
        Me.Controls.Add(Me.chkFsw05)
        Me.Controls.Add(Me.chkFsw04)
        Me.Controls.Add(Me.chkFsw03)
        Me.Controls.Add(Me.chkFsw02)
        Me.Controls.Add(Me.chkFsw01)
        Me.Controls.Add(Me.labPageBank)
        Me.Controls.Add(Me.cmbPageName)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLayoutCopy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy Footswitches"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labPageBank As System.Windows.Forms.Label
    Friend WithEvents cmbPageName As System.Windows.Forms.ComboBox
    Friend WithEvents chkFsw01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw06 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFsw07 As System.Windows.Forms.CheckBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents labInfo As System.Windows.Forms.Label
    Friend WithEvents butNone As System.Windows.Forms.Button
    Friend WithEvents butAll As System.Windows.Forms.Button
End Class
