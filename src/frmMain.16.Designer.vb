Partial Class frmMain
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    Friend WithEvents mnuFswPatch4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatch5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatch6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatch7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatch8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatch9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFswPatchBankPatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFswPatchUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatchDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswPatchBacktrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswEffect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswStepper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswStepperUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswStepperDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankJ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBankSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFswBankUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFswBankNow As System.Windows.Forms.ToolStripMenuItem

End Class
