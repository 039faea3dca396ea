<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGuide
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
        Me.htmGuide = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'htmGuide
        '
        Me.htmGuide.AllowWebBrowserDrop = False
        Me.htmGuide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmGuide.IsWebBrowserContextMenuEnabled = False
        Me.htmGuide.Location = New System.Drawing.Point(0, 0)
        Me.htmGuide.MinimumSize = New System.Drawing.Size(20, 20)
        Me.htmGuide.Name = "htmGuide"
        Me.htmGuide.ScriptErrorsSuppressed = True
        Me.htmGuide.Size = New System.Drawing.Size(624, 601)
        Me.htmGuide.TabIndex = 0
        '
        'frmGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 601)
        Me.Controls.Add(Me.htmGuide)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmGuide"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Guide"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents htmGuide As System.Windows.Forms.WebBrowser
End Class
