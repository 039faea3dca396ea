Imports System.IO
Imports MFC_Edit.Constants
Imports MFC_Edit.Globals
Imports MFC_Edit.frmMain.Ctrls
Imports MFC_Edit.Midi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
  Inherits System.Windows.Forms.Form
  Implements IMessageFilter

  ''' <summary>
  ''' Win32 message number compared against Message.Msg in the IMessageFilter handler. The value is
  ''' fixed by Windows, so renumbering it stops the match. The filter sees messages for every window
  ''' on the UI thread, not only this form.
  ''' </summary>
  ''' <summary>
  ''' Left mouse-down is seen by the filter before the control under the cursor gets it. If
  ''' PreFilterMessage returns True, the message is swallowed and the control never receives the
  ''' click.
  ''' </summary>
  Private Const WM_LBUTTONDOWN As Int32 = &H201
  ''' <summary>
  ''' Right mouse-down is filtered the same way. A context menu normally opens on button-up, so
  ''' catching the down message lets state be recorded before the menu appears.
  ''' </summary>
  Private Const WM_RBUTTONDOWN As Int32 = &H204

  ''' <summary>
  ''' A Private Const is substituted wherever it is used. Changing the text needs a rebuild, not a
  ''' settings change.
  ''' </summary>
  Private Const PRODUCT_DESC As String = "Editor for Fabrikam MIDI Foot Controllers with Contoso firmware version 5"

  ' User can launch the program by double-clicking a file in Windows explorer
  ' User selected a Most Recently Used (MRU) file to load from the File menu
  ' Form has been fully loaded
  ' True to prevent user selecting an item from a menu

  ' User preference - always ask before deleting a layout item

  ''' <summary>
  ''' Designer-owned container for non-visual components. Disposing the form is expected to dispose
  ''' this container, which releases whatever components were added to it. It may be Nothing if none
  ''' were.
  ''' </summary>
  Private components As System.ComponentModel.IContainer

  Friend WithEvents labFsw10b As RoundedLabel
  Friend WithEvents labFsw09b As RoundedLabel
  Friend WithEvents labFsw08b As RoundedLabel
  Friend WithEvents labFsw07b As RoundedLabel
  Friend WithEvents optPatchMsgCustom As RadioButton
  ''' <summary>
  ''' The field shares its name with the ToolTip type, so the type is written in full here. Inside
  ''' this class a bare ToolTip means this field, not the class.
  ''' </summary>
  Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
  Friend WithEvents optPatchMsgDefault As RadioButton
  Friend WithEvents cmbEffectPedalAB As ComboBox
  Friend WithEvents labEffectPedalXYa As Label
  Friend WithEvents labEffectPedalXYb As Label
  Friend WithEvents labPatchAbout As Label
  Friend WithEvents labEffectAbout As Label
  Friend WithEvents butBankAdd As Button
  Friend WithEvents butBankRemove As Button
  Friend WithEvents butBankRename As Button
  Friend WithEvents tabSetLists As TabPage
  Friend WithEvents labMemory As Label
  Friend WithEvents chkStepCcPlus1 As CheckBox
  Friend WithEvents labStepperAbout As Label
  Friend WithEvents labConrtrolAbout As Label
  Friend WithEvents labEffectAfterPc As Label
  Friend WithEvents grpEffectPatch As GroupBox
  Friend WithEvents optEffectStartPersistent As RadioButton
  Friend WithEvents labEffectStatePc As Label
  Friend WithEvents imgTbModels As ImageList
  Friend WithEvents pnlLayout As Panel
  Friend WithEvents optFswOverrides As RadioButton
  Friend WithEvents pnlOverrides As Panel
  Friend WithEvents lstOverridePatches As ListBox
  Friend WithEvents butOverrideNew As Button
  Friend WithEvents butOverrideNext As Button
  Friend WithEvents butOverrideFindPatch As Button
  Friend WithEvents butOverridePrev As Button
  Friend WithEvents butOverrideRemove As Button
  Friend WithEvents butOverrideChange As Button
  Friend WithEvents optFswDefault As RadioButton
  Friend WithEvents labHelpGlobal As Label
  Friend WithEvents labHelpDisplay As Label
  ''' <summary>
  ''' Completes the b set of twelve footswitch labels.
  ''' </summary>
  Friend WithEvents labFsw06b As RoundedLabel
  Friend WithEvents labTbModel As Label
  ''' <summary>
  ''' Plain captions numbered 01 to 12, one per footswitch, alongside the a and b rounded labels.
  ''' </summary>
  Friend WithEvents labFsw12 As Label
  Friend WithEvents labFsw11 As Label
  Friend WithEvents labFsw10 As Label
  Friend WithEvents labFsw09 As Label
  Friend WithEvents labFsw08 As Label
  Friend WithEvents labFsw07 As Label
  Friend WithEvents labFsw06 As Label
  Friend WithEvents grpStepperAfterPc As GroupBox
  Friend WithEvents optStepperAxeFX As RadioButton
  Friend WithEvents labWarnMinCcZero As Label
  Friend WithEvents labNoCcForOnMsg As Label
  Friend WithEvents mnuEffectOrder As ToolStripMenuItem
  Friend WithEvents mnuMainGlobal As ToolStripMenuItem
  Friend WithEvents mnuGlobalDefaults As ToolStripMenuItem
  Friend WithEvents mnuGlobalPedalsPages As ToolStripMenuItem
  Friend WithEvents mnuGlobalDisplayAxeFX As ToolStripMenuItem
  Friend WithEvents mnuStepperOrder As ToolStripMenuItem
  Friend WithEvents mnuPedalOrder As ToolStripMenuItem
  Friend WithEvents mnuBankOrder As ToolStripMenuItem
  Friend WithEvents mnuMainTools As ToolStripMenuItem
  Friend WithEvents mnuToolsTBModel As ToolStripMenuItem
  ''' <summary>
  ''' The Tools model items have Popup counterparts in mnuTbModels. Adding a model to one menu
  ''' without the other leaves them out of step.
  ''' </summary>
  Friend WithEvents mnuToolsModelTB5 As ToolStripMenuItem
  Friend WithEvents mnuToolsModelTB6P As ToolStripMenuItem
  Friend WithEvents mnuToolsModelTB8 As ToolStripMenuItem
  Friend WithEvents mnuToolsModelTB11P As ToolStripMenuItem
  Friend WithEvents mnuToolsModelTB12 As ToolStripMenuItem
  Friend WithEvents mnuToolsEmulator As ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem9 As ToolStripSeparator
  Friend WithEvents mnuToolsSkin As ToolStripMenuItem
  ''' <summary>
  ''' Skin items numbered 0 to 5; mnuToolsSkin6 is declared separately further down.
  ''' </summary>
  Friend WithEvents mnuToolsSkin0 As ToolStripMenuItem
  Friend WithEvents mnuToolsSkin1 As ToolStripMenuItem
  Friend WithEvents mnuToolsSkin2 As ToolStripMenuItem
  Friend WithEvents mnuToolsSkin3 As ToolStripMenuItem
  Friend WithEvents mnuToolsSkin4 As ToolStripMenuItem
  Friend WithEvents mnuToolsSkin5 As ToolStripMenuItem
  Friend WithEvents mnuMainFileSaveMarkI As ToolStripMenuItem
  Friend WithEvents mnuMainHelpWebsite As ToolStripMenuItem
  Friend WithEvents mnuTbModels As ContextMenuStrip
  ''' <summary>
  ''' Mirrors the Tools menu model items.
  ''' </summary>
  Friend WithEvents mnuPopupModelTB5 As ToolStripMenuItem
  Friend WithEvents mnuPopupModelTB6P As ToolStripMenuItem
  Friend WithEvents mnuPopupModelTB8 As ToolStripMenuItem
  Friend WithEvents mnuPopupModelTB11P As ToolStripMenuItem
  Friend WithEvents mnuPopupModelTB12 As ToolStripMenuItem
  Friend WithEvents butDisplayBottomFallback As Button
  Friend WithEvents butDisplayTopFallback As Button
  Friend WithEvents mnuTitleB As ToolStripMenuItem
  Friend WithEvents mnuTitleA As ToolStripMenuItem
  Friend WithEvents mnuFswPatch As ToolStripMenuItem
  ''' <summary>
  ''' Ten patch items numbered 0 to 9.
  ''' </summary>
  Friend WithEvents mnuFswPatch0 As ToolStripMenuItem
  Friend WithEvents mnuFswPatch1 As ToolStripMenuItem
  Friend WithEvents mnuFswPatch2 As ToolStripMenuItem
  Friend WithEvents mnuFswPatch3 As ToolStripMenuItem
  Friend WithEvents labOvrForPatch As Label
  Friend WithEvents mnuMainFileExplorer As ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem14 As ToolStripSeparator

End Class
