<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbbrev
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbbrev))
        Me.lstEffects = New System.Windows.Forms.ListBox()
        Me.lstGroups = New System.Windows.Forms.ListBox()
        Me.lab_0 = New System.Windows.Forms.Label()
        Me.lab_1 = New System.Windows.Forms.Label()
        Me.lab_3 = New System.Windows.Forms.Label()
        Me.lab_2 = New System.Windows.Forms.Label()
        Me.lab_7 = New System.Windows.Forms.Label()
        Me.lab_6 = New System.Windows.Forms.Label()
        Me.lab_5 = New System.Windows.Forms.Label()
        Me.lab_4 = New System.Windows.Forms.Label()
        Me.lab7 = New System.Windows.Forms.Label()
        Me.lab6 = New System.Windows.Forms.Label()
        Me.lab5 = New System.Windows.Forms.Label()
        Me.lab4 = New System.Windows.Forms.Label()
        Me.lab3 = New System.Windows.Forms.Label()
        Me.lab2 = New System.Windows.Forms.Label()
        Me.lab1 = New System.Windows.Forms.Label()
        Me.lab0 = New System.Windows.Forms.Label()
        Me.labF = New System.Windows.Forms.Label()
        Me.labE = New System.Windows.Forms.Label()
        Me.labD = New System.Windows.Forms.Label()
        Me.labC = New System.Windows.Forms.Label()
        Me.labB = New System.Windows.Forms.Label()
        Me.labA = New System.Windows.Forms.Label()
        Me.lab9 = New System.Windows.Forms.Label()
        Me.lab8 = New System.Windows.Forms.Label()
        Me.lab_F = New System.Windows.Forms.Label()
        Me.lab_E = New System.Windows.Forms.Label()
        Me.lab_D = New System.Windows.Forms.Label()
        Me.lab_C = New System.Windows.Forms.Label()
        Me.lab_B = New System.Windows.Forms.Label()
        Me.lab_A = New System.Windows.Forms.Label()
        Me.lab_9 = New System.Windows.Forms.Label()
        Me.lab_8 = New System.Windows.Forms.Label()
        Me.labInfo = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.labBin = New System.Windows.Forms.Label()
        Me.labGroupInfo = New System.Windows.Forms.Label()
        Me.labEffectInfo = New System.Windows.Forms.Label()
        Me.labShowGroupFx = New System.Windows.Forms.Label()
        Me.labAbbrevHelp = New System.Windows.Forms.Label()
        Me.imgInfo = New System.Windows.Forms.ImageList(Me.components)
        Me.labDescTop = New System.Windows.Forms.Label()
        Me.labDescBottom = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstEffects
        '
        Me.lstEffects.FormattingEnabled = True
        Me.lstEffects.ItemHeight = 18
        Me.lstEffects.Location = New System.Drawing.Point(23, 225)
        Me.lstEffects.Margin = New System.Windows.Forms.Padding(4)
        Me.lstEffects.Name = "lstEffects"
        Me.lstEffects.Size = New System.Drawing.Size(172, 184)
        Me.lstEffects.Sorted = True
        Me.lstEffects.TabIndex = 0
        '
        'lstGroups
        '
        Me.lstGroups.FormattingEnabled = True
        Me.lstGroups.ItemHeight = 18
        Me.lstGroups.Location = New System.Drawing.Point(241, 225)
        Me.lstGroups.Margin = New System.Windows.Forms.Padding(4)
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.Size = New System.Drawing.Size(172, 184)
        Me.lstGroups.TabIndex = 1
        '
        'lab_0
        '
        Me.lab_0.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_0.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_0.ForeColor = System.Drawing.Color.White
        Me.lab_0.Location = New System.Drawing.Point(29, 120)
        Me.lab_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_0.Name = "lab_0"
        Me.lab_0.Size = New System.Drawing.Size(24, 32)
        Me.lab_0.TabIndex = 2
        Me.lab_0.Tag = "e"
        Me.lab_0.Text = "B"
        Me.lab_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_1
        '
        Me.lab_1.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_1.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_1.ForeColor = System.Drawing.Color.White
        Me.lab_1.Location = New System.Drawing.Point(53, 120)
        Me.lab_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_1.Name = "lab_1"
        Me.lab_1.Size = New System.Drawing.Size(24, 32)
        Me.lab_1.TabIndex = 3
        Me.lab_1.Tag = ":"
        Me.lab_1.Text = "a"
        Me.lab_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_3
        '
        Me.lab_3.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_3.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_3.ForeColor = System.Drawing.Color.White
        Me.lab_3.Location = New System.Drawing.Point(101, 120)
        Me.lab_3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_3.Name = "lab_3"
        Me.lab_3.Size = New System.Drawing.Size(24, 32)
        Me.lab_3.TabIndex = 5
        Me.lab_3.Tag = "a"
        Me.lab_3.Text = "k"
        Me.lab_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_2
        '
        Me.lab_2.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_2.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_2.ForeColor = System.Drawing.Color.White
        Me.lab_2.Location = New System.Drawing.Point(77, 120)
        Me.lab_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_2.Name = "lab_2"
        Me.lab_2.Size = New System.Drawing.Size(24, 32)
        Me.lab_2.TabIndex = 4
        Me.lab_2.Tag = "S"
        Me.lab_2.Text = "n"
        Me.lab_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_7
        '
        Me.lab_7.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_7.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_7.ForeColor = System.Drawing.Color.White
        Me.lab_7.Location = New System.Drawing.Point(197, 120)
        Me.lab_7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_7.Name = "lab_7"
        Me.lab_7.Size = New System.Drawing.Size(24, 32)
        Me.lab_7.TabIndex = 9
        Me.lab_7.Tag = "e"
        Me.lab_7.Text = "m"
        Me.lab_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_6
        '
        Me.lab_6.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_6.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_6.ForeColor = System.Drawing.Color.White
        Me.lab_6.Location = New System.Drawing.Point(173, 120)
        Me.lab_6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_6.Name = "lab_6"
        Me.lab_6.Size = New System.Drawing.Size(24, 32)
        Me.lab_6.TabIndex = 8
        Me.lab_6.Tag = "l"
        Me.lab_6.Text = "a"
        Me.lab_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_5
        '
        Me.lab_5.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_5.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_5.ForeColor = System.Drawing.Color.White
        Me.lab_5.Location = New System.Drawing.Point(149, 120)
        Me.lab_5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_5.Name = "lab_5"
        Me.lab_5.Size = New System.Drawing.Size(24, 32)
        Me.lab_5.TabIndex = 7
        Me.lab_5.Tag = "p"
        Me.lab_5.Text = "N"
        Me.lab_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_4
        '
        Me.lab_4.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_4.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_4.ForeColor = System.Drawing.Color.White
        Me.lab_4.Location = New System.Drawing.Point(125, 120)
        Me.lab_4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_4.Name = "lab_4"
        Me.lab_4.Size = New System.Drawing.Size(24, 32)
        Me.lab_4.TabIndex = 6
        Me.lab_4.Tag = "m"
        Me.lab_4.Text = "-"
        Me.lab_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab7
        '
        Me.lab7.AllowDrop = True
        Me.lab7.BackColor = System.Drawing.Color.DeepPink
        Me.lab7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab7.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab7.ForeColor = System.Drawing.Color.White
        Me.lab7.Location = New System.Drawing.Point(389, 120)
        Me.lab7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab7.Name = "lab7"
        Me.lab7.Size = New System.Drawing.Size(24, 32)
        Me.lab7.TabIndex = 17
        Me.lab7.Tag = "7"
        Me.lab7.Text = "e"
        Me.lab7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab6
        '
        Me.lab6.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab6.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab6.ForeColor = System.Drawing.Color.White
        Me.lab6.Location = New System.Drawing.Point(365, 120)
        Me.lab6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab6.Name = "lab6"
        Me.lab6.Size = New System.Drawing.Size(24, 32)
        Me.lab6.TabIndex = 16
        Me.lab6.Tag = "6"
        Me.lab6.Text = "l"
        Me.lab6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab5
        '
        Me.lab5.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab5.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab5.ForeColor = System.Drawing.Color.White
        Me.lab5.Location = New System.Drawing.Point(341, 120)
        Me.lab5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab5.Name = "lab5"
        Me.lab5.Size = New System.Drawing.Size(24, 32)
        Me.lab5.TabIndex = 15
        Me.lab5.Tag = "5"
        Me.lab5.Text = "p"
        Me.lab5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab4
        '
        Me.lab4.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab4.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab4.ForeColor = System.Drawing.Color.White
        Me.lab4.Location = New System.Drawing.Point(317, 120)
        Me.lab4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab4.Name = "lab4"
        Me.lab4.Size = New System.Drawing.Size(24, 32)
        Me.lab4.TabIndex = 14
        Me.lab4.Tag = "4"
        Me.lab4.Text = "m"
        Me.lab4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab3
        '
        Me.lab3.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab3.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab3.ForeColor = System.Drawing.Color.White
        Me.lab3.Location = New System.Drawing.Point(293, 120)
        Me.lab3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab3.Name = "lab3"
        Me.lab3.Size = New System.Drawing.Size(24, 32)
        Me.lab3.TabIndex = 13
        Me.lab3.Tag = "3"
        Me.lab3.Text = "a"
        Me.lab3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab2
        '
        Me.lab2.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab2.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab2.ForeColor = System.Drawing.Color.White
        Me.lab2.Location = New System.Drawing.Point(269, 120)
        Me.lab2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab2.Name = "lab2"
        Me.lab2.Size = New System.Drawing.Size(24, 32)
        Me.lab2.TabIndex = 12
        Me.lab2.Tag = "2"
        Me.lab2.Text = "S"
        Me.lab2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab1
        '
        Me.lab1.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab1.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab1.ForeColor = System.Drawing.Color.White
        Me.lab1.Location = New System.Drawing.Point(245, 120)
        Me.lab1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab1.Name = "lab1"
        Me.lab1.Size = New System.Drawing.Size(24, 32)
        Me.lab1.TabIndex = 11
        Me.lab1.Tag = "1"
        Me.lab1.Text = ":"
        Me.lab1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab0
        '
        Me.lab0.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab0.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab0.ForeColor = System.Drawing.Color.White
        Me.lab0.Location = New System.Drawing.Point(221, 120)
        Me.lab0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab0.Name = "lab0"
        Me.lab0.Size = New System.Drawing.Size(24, 32)
        Me.lab0.TabIndex = 10
        Me.lab0.Tag = "0"
        Me.lab0.Text = "e"
        Me.lab0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labF
        '
        Me.labF.AllowDrop = True
        Me.labF.BackColor = System.Drawing.Color.DeepPink
        Me.labF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labF.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labF.ForeColor = System.Drawing.Color.White
        Me.labF.Location = New System.Drawing.Point(389, 152)
        Me.labF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labF.Name = "labF"
        Me.labF.Size = New System.Drawing.Size(24, 32)
        Me.labF.TabIndex = 33
        Me.labF.Tag = "15"
        Me.labF.Text = "e"
        Me.labF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labE
        '
        Me.labE.BackColor = System.Drawing.Color.RoyalBlue
        Me.labE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labE.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labE.ForeColor = System.Drawing.Color.White
        Me.labE.Location = New System.Drawing.Point(365, 152)
        Me.labE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labE.Name = "labE"
        Me.labE.Size = New System.Drawing.Size(24, 32)
        Me.labE.TabIndex = 32
        Me.labE.Tag = "14"
        Me.labE.Text = "l"
        Me.labE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labD
        '
        Me.labD.BackColor = System.Drawing.Color.RoyalBlue
        Me.labD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labD.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labD.ForeColor = System.Drawing.Color.White
        Me.labD.Location = New System.Drawing.Point(341, 152)
        Me.labD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labD.Name = "labD"
        Me.labD.Size = New System.Drawing.Size(24, 32)
        Me.labD.TabIndex = 31
        Me.labD.Tag = "13"
        Me.labD.Text = "p"
        Me.labD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labC
        '
        Me.labC.BackColor = System.Drawing.Color.RoyalBlue
        Me.labC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labC.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labC.ForeColor = System.Drawing.Color.White
        Me.labC.Location = New System.Drawing.Point(317, 152)
        Me.labC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labC.Name = "labC"
        Me.labC.Size = New System.Drawing.Size(24, 32)
        Me.labC.TabIndex = 30
        Me.labC.Tag = "12"
        Me.labC.Text = "m"
        Me.labC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labB
        '
        Me.labB.BackColor = System.Drawing.Color.RoyalBlue
        Me.labB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labB.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labB.ForeColor = System.Drawing.Color.White
        Me.labB.Location = New System.Drawing.Point(293, 152)
        Me.labB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labB.Name = "labB"
        Me.labB.Size = New System.Drawing.Size(24, 32)
        Me.labB.TabIndex = 29
        Me.labB.Tag = "11"
        Me.labB.Text = "a"
        Me.labB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labA
        '
        Me.labA.BackColor = System.Drawing.Color.RoyalBlue
        Me.labA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labA.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labA.ForeColor = System.Drawing.Color.White
        Me.labA.Location = New System.Drawing.Point(269, 152)
        Me.labA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labA.Name = "labA"
        Me.labA.Size = New System.Drawing.Size(24, 32)
        Me.labA.TabIndex = 28
        Me.labA.Tag = "10"
        Me.labA.Text = "S"
        Me.labA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab9
        '
        Me.lab9.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab9.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab9.ForeColor = System.Drawing.Color.White
        Me.lab9.Location = New System.Drawing.Point(245, 152)
        Me.lab9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab9.Name = "lab9"
        Me.lab9.Size = New System.Drawing.Size(24, 32)
        Me.lab9.TabIndex = 27
        Me.lab9.Tag = "9"
        Me.lab9.Text = ":"
        Me.lab9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab8
        '
        Me.lab8.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab8.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab8.ForeColor = System.Drawing.Color.White
        Me.lab8.Location = New System.Drawing.Point(221, 152)
        Me.lab8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab8.Name = "lab8"
        Me.lab8.Size = New System.Drawing.Size(24, 32)
        Me.lab8.TabIndex = 26
        Me.lab8.Tag = "8"
        Me.lab8.Text = "e"
        Me.lab8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_F
        '
        Me.lab_F.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_F.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_F.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_F.ForeColor = System.Drawing.Color.White
        Me.lab_F.Location = New System.Drawing.Point(197, 152)
        Me.lab_F.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_F.Name = "lab_F"
        Me.lab_F.Size = New System.Drawing.Size(24, 32)
        Me.lab_F.TabIndex = 25
        Me.lab_F.Tag = "e"
        Me.lab_F.Text = "m"
        Me.lab_F.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_E
        '
        Me.lab_E.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_E.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_E.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_E.ForeColor = System.Drawing.Color.White
        Me.lab_E.Location = New System.Drawing.Point(173, 152)
        Me.lab_E.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_E.Name = "lab_E"
        Me.lab_E.Size = New System.Drawing.Size(24, 32)
        Me.lab_E.TabIndex = 24
        Me.lab_E.Tag = "l"
        Me.lab_E.Text = "a"
        Me.lab_E.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_D
        '
        Me.lab_D.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_D.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_D.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_D.ForeColor = System.Drawing.Color.White
        Me.lab_D.Location = New System.Drawing.Point(149, 152)
        Me.lab_D.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_D.Name = "lab_D"
        Me.lab_D.Size = New System.Drawing.Size(24, 32)
        Me.lab_D.TabIndex = 23
        Me.lab_D.Tag = "p"
        Me.lab_D.Text = "N"
        Me.lab_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_C
        '
        Me.lab_C.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_C.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_C.ForeColor = System.Drawing.Color.White
        Me.lab_C.Location = New System.Drawing.Point(125, 152)
        Me.lab_C.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_C.Name = "lab_C"
        Me.lab_C.Size = New System.Drawing.Size(24, 32)
        Me.lab_C.TabIndex = 22
        Me.lab_C.Tag = "m"
        Me.lab_C.Text = "h"
        Me.lab_C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_B
        '
        Me.lab_B.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_B.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_B.ForeColor = System.Drawing.Color.White
        Me.lab_B.Location = New System.Drawing.Point(101, 152)
        Me.lab_B.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_B.Name = "lab_B"
        Me.lab_B.Size = New System.Drawing.Size(24, 32)
        Me.lab_B.TabIndex = 21
        Me.lab_B.Tag = "a"
        Me.lab_B.Text = "c"
        Me.lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_A
        '
        Me.lab_A.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_A.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_A.ForeColor = System.Drawing.Color.White
        Me.lab_A.Location = New System.Drawing.Point(77, 152)
        Me.lab_A.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_A.Name = "lab_A"
        Me.lab_A.Size = New System.Drawing.Size(24, 32)
        Me.lab_A.TabIndex = 20
        Me.lab_A.Tag = "S"
        Me.lab_A.Text = "t"
        Me.lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_9
        '
        Me.lab_9.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_9.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_9.ForeColor = System.Drawing.Color.White
        Me.lab_9.Location = New System.Drawing.Point(53, 152)
        Me.lab_9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_9.Name = "lab_9"
        Me.lab_9.Size = New System.Drawing.Size(24, 32)
        Me.lab_9.TabIndex = 19
        Me.lab_9.Tag = ":"
        Me.lab_9.Text = "a"
        Me.lab_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lab_8
        '
        Me.lab_8.BackColor = System.Drawing.Color.RoyalBlue
        Me.lab_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_8.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_8.ForeColor = System.Drawing.Color.White
        Me.lab_8.Location = New System.Drawing.Point(29, 152)
        Me.lab_8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lab_8.Name = "lab_8"
        Me.lab_8.Size = New System.Drawing.Size(24, 32)
        Me.lab_8.TabIndex = 18
        Me.lab_8.Tag = "e"
        Me.lab_8.Text = "P"
        Me.lab_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labInfo
        '
        Me.labInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo.Location = New System.Drawing.Point(30, 22)
        Me.labInfo.Name = "labInfo"
        Me.labInfo.Size = New System.Drawing.Size(454, 68)
        Me.labInfo.TabIndex = 34
        Me.labInfo.Text = resources.GetString("labInfo.Text")
        '
        'butOK
        '
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butOK.ForeColor = System.Drawing.Color.Black
        Me.butOK.Location = New System.Drawing.Point(446, 225)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 31)
        Me.butOK.TabIndex = 2
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butCancel.ForeColor = System.Drawing.Color.Black
        Me.butCancel.Location = New System.Drawing.Point(446, 262)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 31)
        Me.butCancel.TabIndex = 3
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'labBin
        '
        Me.labBin.AllowDrop = True
        Me.labBin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labBin.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBin.Image = My.Resources.Resources.Trash_48
        Me.labBin.Location = New System.Drawing.Point(464, 120)
        Me.labBin.Name = "labBin"
        Me.labBin.Size = New System.Drawing.Size(59, 64)
        Me.labBin.TabIndex = 35
        '
        'labGroupInfo
        '
        Me.labGroupInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labGroupInfo.Location = New System.Drawing.Point(242, 247)
        Me.labGroupInfo.Name = "labGroupInfo"
        Me.labGroupInfo.Size = New System.Drawing.Size(160, 170)
        Me.labGroupInfo.TabIndex = 52
        Me.labGroupInfo.Text = "If you use effect groups" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(where only one effect" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "can be on within the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "group) you can place a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "group abbreviation onto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the MFC's display." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Groups that you use will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be listed here."
        '
        'labEffectInfo
        '
        Me.labEffectInfo.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labEffectInfo.Location = New System.Drawing.Point(26, 247)
        Me.labEffectInfo.Name = "labEffectInfo"
        Me.labEffectInfo.Size = New System.Drawing.Size(160, 137)
        Me.labEffectInfo.TabIndex = 53
        Me.labEffectInfo.Text = "You can show the status of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "toggle and select effects on" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your MFC's display." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When" & _
    " you add toggle and/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or Select effects, you'll see" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "them listed here."
        '
        'labShowGroupFx
        '
        Me.labShowGroupFx.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labShowGroupFx.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labShowGroupFx.Image = CType(resources.GetObject("labShowGroupFx.Image"), System.Drawing.Image)
        Me.labShowGroupFx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labShowGroupFx.Location = New System.Drawing.Point(420, 376)
        Me.labShowGroupFx.Name = "labShowGroupFx"
        Me.labShowGroupFx.Size = New System.Drawing.Size(146, 33)
        Me.labShowGroupFx.TabIndex = 54
        Me.labShowGroupFx.Text = "Group Information"
        Me.labShowGroupFx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labAbbrevHelp
        '
        Me.labAbbrevHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labAbbrevHelp.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAbbrevHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labAbbrevHelp.ImageIndex = 0
        Me.labAbbrevHelp.ImageList = Me.imgInfo
        Me.labAbbrevHelp.Location = New System.Drawing.Point(443, 22)
        Me.labAbbrevHelp.Name = "labAbbrevHelp"
        Me.labAbbrevHelp.Size = New System.Drawing.Size(116, 33)
        Me.labAbbrevHelp.TabIndex = 55
        Me.labAbbrevHelp.Text = "More info ..."
        Me.labAbbrevHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imgInfo
        '
        Me.imgInfo.ImageStream = CType(resources.GetObject("imgInfo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgInfo.TransparentColor = System.Drawing.Color.Transparent
        Me.imgInfo.Images.SetKeyName(0, "icons8-question-mark_32.png")
        Me.imgInfo.Images.SetKeyName(1, "icons8-info_32.png")
        '
        'labDescTop
        '
        Me.labDescTop.Location = New System.Drawing.Point(251, 99)
        Me.labDescTop.Name = "labDescTop"
        Me.labDescTop.Size = New System.Drawing.Size(159, 21)
        Me.labDescTop.TabIndex = 56
        Me.labDescTop.Text = "DescTop"
        Me.labDescTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labDescTop.Visible = False
        '
        'labDescBottom
        '
        Me.labDescBottom.Location = New System.Drawing.Point(251, 184)
        Me.labDescBottom.Name = "labDescBottom"
        Me.labDescBottom.Size = New System.Drawing.Size(159, 21)
        Me.labDescBottom.TabIndex = 57
        Me.labDescBottom.Text = "DescBottom"
        Me.labDescBottom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labDescBottom.Visible = False
        '
        'frmAbbrev
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(578, 449)
        Me.Controls.Add(Me.labAbbrevHelp)
        Me.Controls.Add(Me.labShowGroupFx)
        Me.Controls.Add(Me.labEffectInfo)
        Me.Controls.Add(Me.labGroupInfo)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.labBin)
        Me.Controls.Add(Me.labInfo)
        Me.Controls.Add(Me.labF)
        Me.Controls.Add(Me.labE)
        Me.Controls.Add(Me.labD)
        Me.Controls.Add(Me.labC)
        Me.Controls.Add(Me.labB)
        Me.Controls.Add(Me.labA)
        Me.Controls.Add(Me.lab9)
        Me.Controls.Add(Me.lab8)
        Me.Controls.Add(Me.lab_F)
        Me.Controls.Add(Me.lab_E)
        Me.Controls.Add(Me.lab_D)
        Me.Controls.Add(Me.lab_C)
        Me.Controls.Add(Me.lab_B)
        Me.Controls.Add(Me.lab_A)
        Me.Controls.Add(Me.lab_9)
        Me.Controls.Add(Me.lab_8)
        Me.Controls.Add(Me.lab7)
        Me.Controls.Add(Me.lab6)
        Me.Controls.Add(Me.lab5)
        Me.Controls.Add(Me.lab4)
        Me.Controls.Add(Me.lab3)
        Me.Controls.Add(Me.lab2)
        Me.Controls.Add(Me.lab1)
        Me.Controls.Add(Me.lab0)
        Me.Controls.Add(Me.lab_7)
        Me.Controls.Add(Me.lab_6)
        Me.Controls.Add(Me.lab_5)
        Me.Controls.Add(Me.lab_4)
        Me.Controls.Add(Me.lab_3)
        Me.Controls.Add(Me.lab_2)
        Me.Controls.Add(Me.lab_1)
        Me.Controls.Add(Me.lab_0)
        Me.Controls.Add(Me.lstGroups)
        Me.Controls.Add(Me.lstEffects)
        Me.Controls.Add(Me.labDescTop)
        Me.Controls.Add(Me.labDescBottom)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbbrev"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LCD Effect Abbreviations"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstEffects As System.Windows.Forms.ListBox
    Friend WithEvents lstGroups As System.Windows.Forms.ListBox
    Friend WithEvents lab_0 As System.Windows.Forms.Label
    Friend WithEvents lab_1 As System.Windows.Forms.Label
    Friend WithEvents lab_3 As System.Windows.Forms.Label
    Friend WithEvents lab_2 As System.Windows.Forms.Label
    Friend WithEvents lab_7 As System.Windows.Forms.Label
    Friend WithEvents lab_6 As System.Windows.Forms.Label
    Friend WithEvents lab_5 As System.Windows.Forms.Label
    Friend WithEvents lab_4 As System.Windows.Forms.Label
    Friend WithEvents lab7 As System.Windows.Forms.Label
    Friend WithEvents lab6 As System.Windows.Forms.Label
    Friend WithEvents lab5 As System.Windows.Forms.Label
    Friend WithEvents lab4 As System.Windows.Forms.Label
    Friend WithEvents lab3 As System.Windows.Forms.Label
    Friend WithEvents lab2 As System.Windows.Forms.Label
    Friend WithEvents lab1 As System.Windows.Forms.Label
    Friend WithEvents lab0 As System.Windows.Forms.Label
    Friend WithEvents labF As System.Windows.Forms.Label
    Friend WithEvents labE As System.Windows.Forms.Label
    Friend WithEvents labD As System.Windows.Forms.Label
    Friend WithEvents labC As System.Windows.Forms.Label
    Friend WithEvents labB As System.Windows.Forms.Label
    Friend WithEvents labA As System.Windows.Forms.Label
    Friend WithEvents lab9 As System.Windows.Forms.Label
    Friend WithEvents lab8 As System.Windows.Forms.Label
    Friend WithEvents lab_F As System.Windows.Forms.Label
    Friend WithEvents lab_E As System.Windows.Forms.Label
    Friend WithEvents lab_D As System.Windows.Forms.Label
    Friend WithEvents lab_C As System.Windows.Forms.Label
    Friend WithEvents lab_B As System.Windows.Forms.Label
    Friend WithEvents lab_A As System.Windows.Forms.Label
    Friend WithEvents lab_9 As System.Windows.Forms.Label
    Friend WithEvents lab_8 As System.Windows.Forms.Label
    Friend WithEvents labInfo As System.Windows.Forms.Label
    Friend WithEvents labBin As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents labGroupInfo As System.Windows.Forms.Label
    Friend WithEvents labEffectInfo As System.Windows.Forms.Label
    Friend WithEvents labShowGroupFx As System.Windows.Forms.Label
    Friend WithEvents labAbbrevHelp As System.Windows.Forms.Label
    Friend WithEvents imgInfo As System.Windows.Forms.ImageList
    Friend WithEvents labDescTop As System.Windows.Forms.Label
    Friend WithEvents labDescBottom As System.Windows.Forms.Label
End Class
