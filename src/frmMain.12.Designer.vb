Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuBank2ndDown As ToolStripMenuItem
    Friend WithEvents mnuBank2ndNow As ToolStripMenuItem
    Friend WithEvents labWarrNoFxMsg As Label
    Friend WithEvents labWarnMissingStepMsg As Label
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuFswView2nd As ToolStripMenuItem
    Friend WithEvents mnuFswPatch2ndSep2 As ToolStripSeparator
    Friend WithEvents mnuFswPatch2ndUp As ToolStripMenuItem
    Friend WithEvents mnuFswPatch2ndDown As ToolStripMenuItem
    Friend WithEvents mnuFswPatch2ndBacktrack As ToolStripMenuItem
    Friend WithEvents mnuFswStepper2nd As ToolStripMenuItem
    Friend WithEvents mnuFswStepper2ndUp As ToolStripMenuItem
    Friend WithEvents mnuFswStepper2ndDown As ToolStripMenuItem
    Friend WithEvents mnuFswNull2nd As ToolStripMenuItem
    Friend WithEvents imgLED As ImageList
    Friend WithEvents labStepperMsgIndex As Label
    Friend WithEvents butFxAbbrev As Button
    Friend WithEvents labPedalLED As Label
    Friend WithEvents labStepperMsg As Label
    Friend WithEvents grpEffectOther As GroupBox
    Friend WithEvents grpEffectType As GroupBox
    Friend WithEvents mnuMainHelpManual As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents labFswModelImageCopy As Label
    Friend WithEvents labImageOnboardPedal As Label
    Friend WithEvents labOffMessage As Label
    Friend WithEvents mnuFswRemoveOverride2nd As ToolStripMenuItem
    Friend WithEvents grpPedalPatch As GroupBox
    Friend WithEvents optCtrlPcNone As RadioButton
    Friend WithEvents optCtrlPcCurrent As RadioButton
    Friend WithEvents optCtrlPcReset As RadioButton
    Friend WithEvents grpPedalAuto As GroupBox
    Friend WithEvents optCtrlAutoOffHeelDown As RadioButton
    Friend WithEvents optCtrlAutoOffToeDown As RadioButton
    Friend WithEvents labPedal2b As RoundedLabel
    Friend WithEvents labPedal1b As RoundedLabel
    Friend WithEvents labPedal0b As RoundedLabel
    Friend WithEvents labOvrInfo As Label
    Friend WithEvents butFxMsgOffAdd As Button
    Friend WithEvents butFxMsgOffDown As Button
    Friend WithEvents imgMsg As ImageList
    Friend WithEvents butFxMsgOffUp As Button
    Friend WithEvents butFxMsgOffRemove As Button
    Friend WithEvents butFxMsgOffEdit As Button
    Friend WithEvents butFxMsgOnDown As Button
    Friend WithEvents butFxMsgOnUp As Button
    Friend WithEvents butFxMsgOnRemove As Button
    Friend WithEvents butFxMsgOnEdit As Button
    Friend WithEvents butFxMsgOnAdd As Button
    Friend WithEvents butPatchMsgDown As Button
    Friend WithEvents butPatchMsgUp As Button

End Class
