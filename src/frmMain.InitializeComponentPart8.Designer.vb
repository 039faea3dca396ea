Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnuFswPatch7.Text = "Patch 7"
        '
        'mnuFswPatch8
        '
        Me.mnuFswPatch8.Name = "mnuFswPatch8"
        Me.mnuFswPatch8.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch8.Tag = "8"
        Me.mnuFswPatch8.Text = "Patch 8"
        '
        'mnuFswPatch9
        '
        Me.mnuFswPatch9.Name = "mnuFswPatch9"
        Me.mnuFswPatch9.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatch9.Tag = "9"
        Me.mnuFswPatch9.Text = "Patch 9"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(155, 6)
        '
        'mnuFswPatchBankPatch
        '
        Me.mnuFswPatchBankPatch.Name = "mnuFswPatchBankPatch"
        Me.mnuFswPatchBankPatch.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatchBankPatch.Tag = "BankPatch"
        Me.mnuFswPatchBankPatch.Text = "Bank && Patch ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(155, 6)
        '
        'mnuFswPatchUp
        '
        Me.mnuFswPatchUp.Name = "mnuFswPatchUp"
        Me.mnuFswPatchUp.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatchUp.Tag = "1"
        Me.mnuFswPatchUp.Text = "Patch Up"
        '
        'mnuFswPatchDown
        '
        Me.mnuFswPatchDown.Name = "mnuFswPatchDown"
        Me.mnuFswPatchDown.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatchDown.Tag = "0"
        Me.mnuFswPatchDown.Text = "Patch Down"
        '
        'mnuFswPatchBacktrack
        '
        Me.mnuFswPatchBacktrack.Name = "mnuFswPatchBacktrack"
        Me.mnuFswPatchBacktrack.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatchBacktrack.Tag = "2"
        Me.mnuFswPatchBacktrack.Text = "Backtrack"
        '
        'mnuFswPatchReset
        '
        Me.mnuFswPatchReset.Name = "mnuFswPatchReset"
        Me.mnuFswPatchReset.Size = New System.Drawing.Size(158, 22)
        Me.mnuFswPatchReset.Tag = "3"
        Me.mnuFswPatchReset.Text = "Reset"
        '
        'mnuFswEffect
        '
        Me.mnuFswEffect.Name = "mnuFswEffect"
        Me.mnuFswEffect.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswEffect.Tag = "Effect"
        Me.mnuFswEffect.Text = "Effect ..."
        '
        'mnuFswStepper
        '
        Me.mnuFswStepper.BackColor = System.Drawing.SystemColors.Control
        Me.mnuFswStepper.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswStepperUp, Me.mnuFswStepperDown})
        Me.mnuFswStepper.Name = "mnuFswStepper"
        Me.mnuFswStepper.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswStepper.Text = "Stepper"
        '
        'mnuFswStepperUp
        '
        Me.mnuFswStepperUp.Name = "mnuFswStepperUp"
        Me.mnuFswStepperUp.Size = New System.Drawing.Size(117, 22)
        Me.mnuFswStepperUp.Tag = "Stepper"
        Me.mnuFswStepperUp.Text = "Up ..."
        '
        'mnuFswStepperDown
        '
        Me.mnuFswStepperDown.Name = "mnuFswStepperDown"
        Me.mnuFswStepperDown.Size = New System.Drawing.Size(117, 22)
        Me.mnuFswStepperDown.Tag = "Stepper"
        Me.mnuFswStepperDown.Text = "Down ..."
        '
        'mnuFswBank
        '
        Me.mnuFswBank.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswBankA, Me.mnuFswBankB, Me.mnuFswBankC, Me.mnuFswBankD, Me.mnuFswBankE, Me.mnuFswBankF, Me.mnuFswBankG, Me.mnuFswBankH, Me.mnuFswBankI, Me.mnuFswBankJ, Me.mnuFswBankK, Me.mnuFswBankL, Me.mnuFswBankM, Me.mnuFswBankN, Me.mnuFswBankO, Me.mnuFswBankP, Me.mnuFswBankQ, Me.mnuFswBankR, Me.mnuFswBankS, Me.mnuFswBankT, Me.mnuFswBankU, Me.mnuFswBankV, Me.mnuFswBankW, Me.mnuFswBankX, Me.mnuFswBankY, Me.mnuBankSep1, Me.mnuFswBankUp, Me.mnuFswBankDown, Me.mnuFswBankNow, Me.mnuFswBankPrev, Me.mnuBankSep2, Me.mnuFswBankToggle})
        Me.mnuFswBank.Name = "mnuFswBank"
        Me.mnuFswBank.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswBank.Text = "Bank"
        '
        'mnuFswBankA
        '
        Me.mnuFswBankA.Name = "mnuFswBankA"
        Me.mnuFswBankA.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankA.Tag = "0"
        Me.mnuFswBankA.Text = "Bank A"
        '
        'mnuFswBankB
        '
        Me.mnuFswBankB.Name = "mnuFswBankB"
        Me.mnuFswBankB.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankB.Tag = "1"
        Me.mnuFswBankB.Text = "Bank B"
        '
        'mnuFswBankC
        '
        Me.mnuFswBankC.Name = "mnuFswBankC"
        Me.mnuFswBankC.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankC.Tag = "2"
        Me.mnuFswBankC.Text = "Bank C"
        '
        'mnuFswBankD
        '
        Me.mnuFswBankD.Name = "mnuFswBankD"
        Me.mnuFswBankD.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankD.Tag = "3"
        Me.mnuFswBankD.Text = "Bank D"
        '
        'mnuFswBankE
        '
        Me.mnuFswBankE.Name = "mnuFswBankE"
        Me.mnuFswBankE.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankE.Tag = "4"
        Me.mnuFswBankE.Text = "Bank E"
        '
        'mnuFswBankF
        '
        Me.mnuFswBankF.Name = "mnuFswBankF"
        Me.mnuFswBankF.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankF.Tag = "5"
        Me.mnuFswBankF.Text = "Bank F"
        '
        'mnuFswBankG
        '
        Me.mnuFswBankG.Name = "mnuFswBankG"
        Me.mnuFswBankG.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankG.Tag = "6"
        Me.mnuFswBankG.Text = "Bank G"
        '
        'mnuFswBankH
        '
        Me.mnuFswBankH.Name = "mnuFswBankH"
        Me.mnuFswBankH.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankH.Tag = "7"
        Me.mnuFswBankH.Text = "Bank H"
        '
        'mnuFswBankI
        '
        Me.mnuFswBankI.Name = "mnuFswBankI"
        Me.mnuFswBankI.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankI.Tag = "8"
        Me.mnuFswBankI.Text = "Bank I"
        '
        'mnuFswBankJ
        '
        Me.mnuFswBankJ.Name = "mnuFswBankJ"
        Me.mnuFswBankJ.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankJ.Tag = "9"
        Me.mnuFswBankJ.Text = "Bank J"
        '
        'mnuFswBankK
        '
        Me.mnuFswBankK.Name = "mnuFswBankK"
        Me.mnuFswBankK.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankK.Tag = "10"
        Me.mnuFswBankK.Text = "Bank K"
        '
        'mnuFswBankL
        '
        Me.mnuFswBankL.Name = "mnuFswBankL"
        Me.mnuFswBankL.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankL.Tag = "11"
        Me.mnuFswBankL.Text = "Bank L"
        '
        'mnuFswBankM
        '
        Me.mnuFswBankM.Name = "mnuFswBankM"
        Me.mnuFswBankM.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankM.Tag = "12"
        Me.mnuFswBankM.Text = "Bank M"
        '
        'mnuFswBankN
        '
        Me.mnuFswBankN.Name = "mnuFswBankN"
        Me.mnuFswBankN.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankN.Tag = "13"
        Me.mnuFswBankN.Text = "Bank N"
        '
        'mnuFswBankO
        '
        Me.mnuFswBankO.Name = "mnuFswBankO"
        Me.mnuFswBankO.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankO.Tag = "14"
        Me.mnuFswBankO.Text = "Bank O"
        '
        'mnuFswBankP
        '
        Me.mnuFswBankP.Name = "mnuFswBankP"
        Me.mnuFswBankP.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankP.Tag = "15"
        Me.mnuFswBankP.Text = "Bank P"
        '
        'mnuFswBankQ
        '
        Me.mnuFswBankQ.Name = "mnuFswBankQ"
        Me.mnuFswBankQ.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankQ.Tag = "16"
        Me.mnuFswBankQ.Text = "Bank Q"
        '
        'mnuFswBankR
        '
        Me.mnuFswBankR.Name = "mnuFswBankR"
        Me.mnuFswBankR.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankR.Tag = "17"
        Me.mnuFswBankR.Text = "Bank R"
        '
        'mnuFswBankS
        '
        Me.mnuFswBankS.Name = "mnuFswBankS"
        Me.mnuFswBankS.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankS.Tag = "18"
        Me.mnuFswBankS.Text = "Bank S"
        '
        'mnuFswBankT
        '
        Me.mnuFswBankT.Name = "mnuFswBankT"
        Me.mnuFswBankT.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankT.Tag = "19"
        Me.mnuFswBankT.Text = "Bank T"
        '
        'mnuFswBankU
        '
        Me.mnuFswBankU.Name = "mnuFswBankU"
        Me.mnuFswBankU.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankU.Tag = "20"
        Me.mnuFswBankU.Text = "Bank U"
        '
        'mnuFswBankV
        '
        Me.mnuFswBankV.Name = "mnuFswBankV"
        Me.mnuFswBankV.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankV.Tag = "21"
        Me.mnuFswBankV.Text = "Bank V"
        '
        'mnuFswBankW
        '
        Me.mnuFswBankW.Name = "mnuFswBankW"
        Me.mnuFswBankW.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankW.Tag = "22"
        Me.mnuFswBankW.Text = "BankW"
        '
        'mnuFswBankX
        '
        Me.mnuFswBankX.Name = "mnuFswBankX"
        Me.mnuFswBankX.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankX.Tag = "23"
        Me.mnuFswBankX.Text = "Bank X"
        '
        'mnuFswBankY
        '
        Me.mnuFswBankY.Name = "mnuFswBankY"
        Me.mnuFswBankY.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankY.Tag = "24"
        Me.mnuFswBankY.Text = "Bank Y"
        '
        'mnuBankSep1
        '
        Me.mnuBankSep1.Name = "mnuBankSep1"
        Me.mnuBankSep1.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFswBankUp
        '
        Me.mnuFswBankUp.Name = "mnuFswBankUp"
        Me.mnuFswBankUp.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankUp.Tag = "26"
        Me.mnuFswBankUp.Text = "Bank Up"
        '
        'mnuFswBankDown
        '
        Me.mnuFswBankDown.Name = "mnuFswBankDown"
        Me.mnuFswBankDown.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankDown.Tag = "25"
        Me.mnuFswBankDown.Text = "Bank Down"
        '
        'mnuFswBankNow
        '
        Me.mnuFswBankNow.Name = "mnuFswBankNow"
        Me.mnuFswBankNow.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankNow.Tag = "27"
        Me.mnuFswBankNow.Text = "Bank Now"
        '
        'mnuFswBankPrev
        '
        Me.mnuFswBankPrev.Name = "mnuFswBankPrev"
        Me.mnuFswBankPrev.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankPrev.Tag = "29"
        Me.mnuFswBankPrev.Text = "Previous Bank"
        '
        'mnuBankSep2
        '
        Me.mnuBankSep2.Name = "mnuBankSep2"
        Me.mnuBankSep2.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFswBankToggle
        '
        Me.mnuFswBankToggle.Name = "mnuFswBankToggle"
        Me.mnuFswBankToggle.Size = New System.Drawing.Size(155, 22)
        Me.mnuFswBankToggle.Tag = "28"
        Me.mnuFswBankToggle.Text = "Bank +1 Toggle"
        '
        'mnuFswPage
        '
        Me.mnuFswPage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswPage1, Me.mnuFswPage2, Me.mnuFswPage3, Me.mnuFswPage4, Me.mnuFswPage5, Me.mnuFswPage6, Me.mnuFswPage7, Me.mnuFswPage8, Me.ToolStripSeparator7, Me.mnuFswPageUp, Me.mnuFswPageDown, Me.mnuFswPagePrevious})
        Me.mnuFswPage.Name = "mnuFswPage"
        Me.mnuFswPage.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswPage.Text = "Page"
        '
        'mnuFswPage1
        '
        Me.mnuFswPage1.Name = "mnuFswPage1"
        Me.mnuFswPage1.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage1.Tag = "0"
        Me.mnuFswPage1.Text = "Page 1"
        '
        'mnuFswPage2
        '
        Me.mnuFswPage2.Name = "mnuFswPage2"
        Me.mnuFswPage2.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage2.Tag = "1"
        Me.mnuFswPage2.Text = "Page 2"
        '
        'mnuFswPage3
        '
        Me.mnuFswPage3.Name = "mnuFswPage3"
        Me.mnuFswPage3.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage3.Tag = "2"
        Me.mnuFswPage3.Text = "Page 3"
        '
        'mnuFswPage4
        '
        Me.mnuFswPage4.Name = "mnuFswPage4"
        Me.mnuFswPage4.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage4.Tag = "3"
        Me.mnuFswPage4.Text = "Page 4"
        '
        'mnuFswPage5
        '
        Me.mnuFswPage5.Name = "mnuFswPage5"
        Me.mnuFswPage5.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage5.Tag = "4"
        Me.mnuFswPage5.Text = "Page 5"
        '
        'mnuFswPage6
        '
        Me.mnuFswPage6.Name = "mnuFswPage6"
        Me.mnuFswPage6.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage6.Tag = "5"
        Me.mnuFswPage6.Text = "Page 6"
        '
        'mnuFswPage7
        '
        Me.mnuFswPage7.Name = "mnuFswPage7"
        Me.mnuFswPage7.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage7.Tag = "6"
        Me.mnuFswPage7.Text = "Page 7"
        '
        'mnuFswPage8
        '
        Me.mnuFswPage8.Name = "mnuFswPage8"
        Me.mnuFswPage8.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPage8.Tag = "7"
        Me.mnuFswPage8.Text = "Page 8"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(145, 6)
        '
        'mnuFswPageUp
        '
        Me.mnuFswPageUp.Name = "mnuFswPageUp"
        Me.mnuFswPageUp.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPageUp.Tag = "9"
        Me.mnuFswPageUp.Text = "Page Up"
        '
        'mnuFswPageDown
        '
        Me.mnuFswPageDown.Name = "mnuFswPageDown"
        Me.mnuFswPageDown.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPageDown.Tag = "8"
        Me.mnuFswPageDown.Text = "Page Down"
        '
        'mnuFswPagePrevious
        '
        Me.mnuFswPagePrevious.Name = "mnuFswPagePrevious"
        Me.mnuFswPagePrevious.Size = New System.Drawing.Size(148, 22)
        Me.mnuFswPagePrevious.Tag = "10"
        Me.mnuFswPagePrevious.Text = "Previous Page"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFswNone
        '
        Me.mnuFswNone.Name = "mnuFswNone"
        Me.mnuFswNone.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswNone.Tag = "None"
        Me.mnuFswNone.Text = "None"
        '
        'mnuFswRemoveOverride
        '
        Me.mnuFswRemoveOverride.Name = "mnuFswRemoveOverride"
        Me.mnuFswRemoveOverride.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswRemoveOverride.Text = "Remove Override"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(162, 6)
        '
        'mnuFswPageLed
        '
        Me.mnuFswPageLed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFswPageLedRed, Me.mnuFswPageLedGreen, Me.mnuFswPageLedYellow, Me.mnuFswPageLedBlue, Me.mnuFswPageLedMagenta, Me.mnuFswPageLedCyan, Me.mnuFswPageLedWhite, Me.ToolStripMenuItem13, Me.mnuFswPageLedFlash, Me.ToolStripSeparator21, Me.mnuFswPageLedNone})
        Me.mnuFswPageLed.Name = "mnuFswPageLed"
        Me.mnuFswPageLed.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswPageLed.Text = "Page LED"
        '
        'mnuFswPageLedRed
        '
        Me.mnuFswPageLedRed.Name = "mnuFswPageLedRed"
        Me.mnuFswPageLedRed.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedRed.Tag = "1"
        Me.mnuFswPageLedRed.Text = "Red"
        '
        'mnuFswPageLedGreen
        '
        Me.mnuFswPageLedGreen.Name = "mnuFswPageLedGreen"
        Me.mnuFswPageLedGreen.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedGreen.Tag = "2"
        Me.mnuFswPageLedGreen.Text = "Green"
        '
        'mnuFswPageLedYellow
        '
        Me.mnuFswPageLedYellow.Name = "mnuFswPageLedYellow"
        Me.mnuFswPageLedYellow.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedYellow.Tag = "3"
        Me.mnuFswPageLedYellow.Text = "Yellow"
        '
        'mnuFswPageLedBlue
        '
        Me.mnuFswPageLedBlue.Name = "mnuFswPageLedBlue"
        Me.mnuFswPageLedBlue.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedBlue.Tag = "4"
        Me.mnuFswPageLedBlue.Text = "Blue"
        '
        'mnuFswPageLedMagenta
        '
        Me.mnuFswPageLedMagenta.Name = "mnuFswPageLedMagenta"
        Me.mnuFswPageLedMagenta.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedMagenta.Tag = "5"
        Me.mnuFswPageLedMagenta.Text = "Magenta"
        '
        'mnuFswPageLedCyan
        '
        Me.mnuFswPageLedCyan.Name = "mnuFswPageLedCyan"
        Me.mnuFswPageLedCyan.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedCyan.Tag = "6"
        Me.mnuFswPageLedCyan.Text = "Cyan"
        '
        'mnuFswPageLedWhite
        '
        Me.mnuFswPageLedWhite.Name = "mnuFswPageLedWhite"
        Me.mnuFswPageLedWhite.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedWhite.Tag = "7"
        Me.mnuFswPageLedWhite.Text = "White"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(118, 6)
        '
        'mnuFswPageLedFlash
        '
        Me.mnuFswPageLedFlash.Name = "mnuFswPageLedFlash"
        Me.mnuFswPageLedFlash.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedFlash.Text = "Flashing"
        Me.mnuFswPageLedFlash.Visible = False
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(118, 6)
        '
        'mnuFswPageLedNone
        '
        Me.mnuFswPageLedNone.Name = "mnuFswPageLedNone"
        Me.mnuFswPageLedNone.Size = New System.Drawing.Size(121, 22)
        Me.mnuFswPageLedNone.Text = "None"
        '
        'mnuFswView
        '
        Me.mnuFswView.Name = "mnuFswView"
        Me.mnuFswView.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswView.Text = "Show Settings"
        '
        'mnuFswNull
        '
        Me.mnuFswNull.Name = "mnuFswNull"
        Me.mnuFswNull.Size = New System.Drawing.Size(165, 22)
        Me.mnuFswNull.Text = "Null"
        '
        'mnuFswA
        '
        Me.mnuFswA.BackColor = System.Drawing.SystemColors.Control
        Me.mnuFswA.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTitleA, Me.mnuFswPatch, Me.mnuFswEffect, Me.mnuFswStepper, Me.mnuFswBank, Me.mnuFswPage, Me.ToolStripSeparator8, Me.mnuFswNone, Me.mnuFswRemoveOverride, Me.ToolStripSeparator2, Me.mnuFswPageLed, Me.mnuFswView, Me.mnuFswNull})
        Me.mnuFswA.Name = "mnuFsw"
        Me.mnuFswA.Size = New System.Drawing.Size(166, 258)
        '
        'tbrMain
        '
        Me.tbrMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tbrMain.ClickThrough = True
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrNew, Me.tbrOpen, Me.tbrSave, Me.tbrSaveAs, Me.ToolStripSeparator5, Me.tbrMidi, Me.cmbModel, Me.tbrRun, Me.ToolStripSeparator6, Me.butHelp, Me.butClose})
        Me.tbrMain.Location = New System.Drawing.Point(0, 26)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(1083, 47)
        Me.tbrMain.TabIndex = 2
        Me.tbrMain.Text = "tbrMain"
        '
        'tbrNew
        '
        Me.tbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrNew.Image = CType(resources.GetObject("tbrNew.Image"), System.Drawing.Image)
        Me.tbrNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrNew.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrNew.Name = "tbrNew"
        Me.tbrNew.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrNew.Size = New System.Drawing.Size(44, 44)
        Me.tbrNew.Text = "New"
        Me.tbrNew.ToolTipText = "New File"
        '
        'tbrOpen
        '
        Me.tbrOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrOpen.Image = CType(resources.GetObject("tbrOpen.Image"), System.Drawing.Image)
        Me.tbrOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrOpen.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrOpen.Name = "tbrOpen"
        Me.tbrOpen.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrOpen.Size = New System.Drawing.Size(44, 44)
        Me.tbrOpen.Text = "Open"
        Me.tbrOpen.ToolTipText = "Open File"
        '
        'tbrSave
        '
        Me.tbrSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrSave.Image = CType(resources.GetObject("tbrSave.Image"), System.Drawing.Image)
        Me.tbrSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSave.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrSave.Name = "tbrSave"
        Me.tbrSave.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrSave.Size = New System.Drawing.Size(44, 44)
        Me.tbrSave.Text = "Save"
        Me.tbrSave.ToolTipText = "Save File"
        '
        'tbrSaveAs
        '
        Me.tbrSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrSaveAs.Image = CType(resources.GetObject("tbrSaveAs.Image"), System.Drawing.Image)
        Me.tbrSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSaveAs.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrSaveAs.Name = "tbrSaveAs"
        Me.tbrSaveAs.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrSaveAs.Size = New System.Drawing.Size(44, 44)
        Me.tbrSaveAs.Text = "Save As"
        Me.tbrSaveAs.ToolTipText = "Save File As"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 47)
        '
        'tbrMidi
        '
        Me.tbrMidi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMidi.Image = CType(resources.GetObject("tbrMidi.Image"), System.Drawing.Image)
        Me.tbrMidi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMidi.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrMidi.Name = "tbrMidi"
        Me.tbrMidi.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrMidi.Size = New System.Drawing.Size(44, 44)
        Me.tbrMidi.Text = "tbrMidi"
        Me.tbrMidi.ToolTipText = "Send Settings to MFC"
        '
        'cmbModel
        '
        Me.cmbModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModel.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbModel.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.cmbModel.Name = "cmbModel"
        Me.cmbModel.Size = New System.Drawing.Size(81, 47)
        Me.cmbModel.ToolTipText = "MFC Model"
        '
        'tbrRun
        '
        Me.tbrRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrRun.Image = CType(resources.GetObject("tbrRun.Image"), System.Drawing.Image)
        Me.tbrRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRun.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.tbrRun.Name = "tbrRun"
        Me.tbrRun.Padding = New System.Windows.Forms.Padding(4)
        Me.tbrRun.Size = New System.Drawing.Size(44, 44)
        Me.tbrRun.Text = "Run Emulator"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 47)
        '
        'butHelp
        '
        Me.butHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butHelp.Image = CType(resources.GetObject("butHelp.Image"), System.Drawing.Image)
        Me.butHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butHelp.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Padding = New System.Windows.Forms.Padding(4)
        Me.butHelp.Size = New System.Drawing.Size(44, 44)
        Me.butHelp.Text = "Help"
        '
        'butClose
        '
        Me.butClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butClose.Image = CType(resources.GetObject("butClose.Image"), System.Drawing.Image)
        Me.butClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butClose.Margin = New System.Windows.Forms.Padding(4, 1, 4, 2)
        Me.butClose.Name = "butClose"
        Me.butClose.Padding = New System.Windows.Forms.Padding(4)
        Me.butClose.Size = New System.Drawing.Size(44, 44)
        Me.butClose.Text = "Close"
        Me.butClose.ToolTipText = "cya!"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1083, 674)
        Me.Controls.Add(Me.tbrMain)
        Me.Controls.Add(Me.labFileMsg)
        Me.Controls.Add(Me.labMemory)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tabMain.ResumeLayout(False)
        Me.tabLayout.ResumeLayout(False)
        Me.tabLayout.PerformLayout()
        Me.pnlLayout.ResumeLayout(False)
        Me.pnlLayout.PerformLayout()
        Me.pnlDefault.ResumeLayout(False)
        Me.pnlOverrides.ResumeLayout(False)
        Me.pnlOverrides.PerformLayout()
        Me.tabFswPages.ResumeLayout(False)
        Me.grpLayout.ResumeLayout(False)
        Me.grpLayout.PerformLayout()
        Me.tabPatches.ResumeLayout(False)
        Me.tabPatches.PerformLayout()
        Me.grpPatchReselect.ResumeLayout(False)
        Me.grpPatchReselect.PerformLayout()
        Me.pnlPatches.ResumeLayout(False)
        Me.pnlPatches.PerformLayout()
        Me.grpMidiPc.ResumeLayout(False)
        Me.grpMidiPc.PerformLayout()
        CType(Me.spnPatchChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPatchNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPatchLSB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPatchMSB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEffects.ResumeLayout(False)
        Me.tabEffects.PerformLayout()
        Me.grpEffectOther.ResumeLayout(False)
        Me.grpEffectOther.PerformLayout()
        CType(Me.spnEffectPressCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEffectType.ResumeLayout(False)
        Me.grpEffectType.PerformLayout()
        Me.grpEffectPatch.ResumeLayout(False)
        Me.grpEffectPatch.PerformLayout()
        Me.pnlEffects.ResumeLayout(False)
        Me.pnlOffMessages.ResumeLayout(False)
        Me.pnlOffMessages.PerformLayout()
        Me.tabSteppers.ResumeLayout(False)
        Me.tabSteppers.PerformLayout()
        Me.grpStepperAfterPc.ResumeLayout(False)
        Me.grpStepperAfterPc.PerformLayout()
        CType(Me.spnStepperChannel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSteppers.ResumeLayout(False)
        CType(Me.spnStepStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnStepAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnStepLimitDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnStepLimitUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnStepCcNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStepperType.ResumeLayout(False)
        Me.grpStepperType.PerformLayout()
        Me.tabPedals.ResumeLayout(False)
        Me.tabPedals.PerformLayout()
        CType(Me.spnPedalChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedalValueToe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedalValueHeel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPedalAuto.ResumeLayout(False)
        Me.grpPedalAuto.PerformLayout()
        Me.grpPedalPatch.ResumeLayout(False)
        Me.grpPedalPatch.PerformLayout()
        Me.pnlPedals.ResumeLayout(False)
        CType(Me.spnPedalCcNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedalResetValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGlobal.ResumeLayout(False)
        Me.tabGlobalOptions.ResumeLayout(False)
        Me.tabDefaultOptions.ResumeLayout(False)
        Me.tabDefaultOptions.PerformLayout()
        Me.grpDefaultOptions.ResumeLayout(False)
        Me.grpDefaultOptions.PerformLayout()
        CType(Me.spnHoldSecs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaultBacktacking.ResumeLayout(False)
        Me.grpDefaultBacktacking.PerformLayout()
        Me.grpDefaultMidi.ResumeLayout(False)
        Me.grpDefaultMidi.PerformLayout()
        CType(Me.spnDefaultChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnDefaultPcPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnDefaultCcOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnDefaultCcOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnDefaultLSB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnDefaultMSB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPedalOptions.ResumeLayout(False)
        Me.tabPedalOptions.PerformLayout()
        Me.grpGlobalPages.ResumeLayout(False)
        Me.grpGlobalPages.PerformLayout()
        Me.grpPedalOnboardGlobal.ResumeLayout(False)
        Me.grpPedalOnboardGlobal.PerformLayout()
        CType(Me.spnPedal0ToePad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedal0HeelPad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPedal2Global.ResumeLayout(False)
        Me.grpPedal2Global.PerformLayout()
        Me.pnlPedal2.ResumeLayout(False)
        Me.pnlPedal2.PerformLayout()
        CType(Me.spnPedal2ToePad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedal2HeelPad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPedal1Global.ResumeLayout(False)
        Me.grpPedal1Global.PerformLayout()
        Me.pnlPedal1.ResumeLayout(False)
        Me.pnlPedal1.PerformLayout()
        CType(Me.spnPedal1ToePad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spnPedal1HeelPad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDisplayOptions.ResumeLayout(False)
        Me.grpDisplayHoldLeds.ResumeLayout(False)
        Me.grpDisplayHoldLeds.PerformLayout()
        Me.grpDisplayMfc.ResumeLayout(False)
        Me.grpDisplayMfc.PerformLayout()
        Me.grpGloablAxeFx.ResumeLayout(False)
        Me.grpGloablAxeFx.PerformLayout()
        Me.grpDisplayGroupLeds.ResumeLayout(False)
        Me.grpDisplayGroupLeds.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tabSetLists.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.mnuNotesEdit.ResumeLayout(False)
        Me.mnuFswB.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.mnuMsgClipboard.ResumeLayout(False)
        Me.mnuTbModels.ResumeLayout(False)
        Me.mnuFswA.ResumeLayout(False)
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
