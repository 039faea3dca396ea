<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents labLed03 As Label
    Friend WithEvents labLed02 As Label
    Friend WithEvents labLed01 As Label
    Friend WithEvents labLcdPage As Label
    Friend WithEvents labPedalLed00 As Label
    Friend WithEvents labPedalLed08 As Label
    Friend WithEvents labPedalLed01 As Label
    Friend WithEvents labPedalLed09 As Label
    Friend WithEvents labPedal1A As Label
    Friend WithEvents labPedal1B As Label
    Friend WithEvents labPedal2B As Label
    Friend WithEvents labPedal2A As Label
    Friend WithEvents labPedalLed11 As Label
    Friend WithEvents labPedalLed03 As Label
    Friend WithEvents labPedalLed10 As Label
    Friend WithEvents labPedalLed02 As Label
    Friend WithEvents labPedalLed13 As Label
    Friend WithEvents labPedalLed05 As Label
    Friend WithEvents labPedalLed12 As Label
    Friend WithEvents labPedalLed04 As Label
    Friend WithEvents labPedalLed15 As Label
    Friend WithEvents labPedalLed07 As Label
    Friend WithEvents labPedalLed14 As Label
    Friend WithEvents labPedalLed06 As Label
    Friend WithEvents pnlPedal0 As Panel
    Friend WithEvents labArrowUp As Label
    Friend WithEvents labArrowDown As Label
    Friend WithEvents chkPedal0 As CheckBox
    Friend WithEvents chkPedal1 As CheckBox
    Friend WithEvents chkPedal2 As CheckBox
    Friend WithEvents pnlPedal1 As Panel
    Friend WithEvents pnlPedal2 As Panel
    Friend WithEvents labUnderPedal As Label
    Friend WithEvents timFlash As Timer
    Friend WithEvents labPageDown As Label
    Friend WithEvents labPageUp As Label

    Dim _ModelID As modSettingsData.TbModel
    Dim _FswCount As Byte           'number of midi functions (ie rockboard has 12 variable functions). used for DefFswSetup(), LayoutRead()
    Dim _DefFswBaseAddress As Integer   'used for DefFswSetup(), LayoutRead()
    Dim _DefPedBaseAddress As Integer   'used for DefPedSetup(), LayoutRead()
    Dim _StartGlobal As Integer     'global (not per page)
    Dim _StartLayout As Integer     'per page (variable blocks)
    Dim _StartBank As Integer
    Dim _StartPatch As Integer
    Dim _StartEffect As Integer
    Dim _StartStepper As Integer
    Dim _StartCtrl As Integer
    Dim _StartOverride As Integer
    Dim _StartMessage As Integer

    'flag next msg as group number

    'layout (per Fsw) and how it changes each page and patch

    'pressed Fsw for hold timer

    'effect list (which effects are active/bypassed)

    'stepper list (where the stepper is on (CC value))
    Private Const UBOUND_STEPPER As Integer = 3

    'continuous controller list (where the ctrl is on (CC value))
    Private Const UBOUND_CTRL As Integer = 3

    'affects all effects (controller #119)
    Dim _RelayOkAfterPC As Boolean       'after a PC. checks the effect relays instead of just the global relay

    'which Fsw do we use for PAGE UP/DOWN? (ie what is the top Fsw?)
    Dim _PageNotEmpty As Byte       'highest page with an effect. used for AxeFx and Ux1

    'effect assigned to what?
    Dim _EffectOnIndex_SM As Byte
    Dim _EffectOnCount_SM As Byte

    'LCD abbreviation order (bottom line under Fsw)
    Dim _Abbrevs0 As Byte
    Dim _Abbrevs1 As Byte

    'print on LCD, above each Fsw
    'ROcKBOARD: FSW.DESC, MSG.DESC, or UNIT
    'RJM: DEF.FSW or UNIT

    'actions
    Dim _FswHoldNow As Byte     'Fsw no. being held down
    Dim bActivateOnRelease As Boolean

    '=========================INDEXES==========================

    'total items in a layout (XXCount). also used as an index (XXIndexNow) once we actually view a patch.
    'indexes start at 0 (so they can be used directly in MidiBuild() and StepperStateNow(), etc.
    Dim _BankCount As Byte          'total banks in layout or bank (eg 198)
    Dim _EffectCount As Byte        'total effects in layout or patch (eg 12)
    Dim _StepperCount As Byte       'total steppers in layout or patch
    Dim _CtrlCount As Byte          'total continuous ctrls in layout or patch

    'current patch (eg effects, steppers, etc.). reason to not read a layout
    ''' <summary>
    ''' Being 0-based, a layout with a _BankCount of 198 gives this index a valid range of 0 to 197.
    ''' </summary>
    Dim _BankIndexNow As Byte               '0-based index into the CURRENT layout
    Dim _BankIndexPrev As Byte              '^^^ for previous page
    Dim _PatchIndexNow As Byte              '^^^ for CURRENT layout

    'for PcSmooth mode
    Dim _FswWasPressed As Boolean

    'AxeFx II - we need to have all 4 pedal positions
    'If PedIndexStart is not 0, then we are using Pedal Combo mode (ie 3 way pickup selector).
    'If PedIndexEnd does not equal PedIndexStart, then we have more than 1 COMBO.
    'ie Combo #1 = PedIndexStart 1, PedIndexEnd 4
    'ie Combo #2 = PedIndexStart 5, PedIndexEnd 8.
    'not needed here. we read pedal start and end directly from the bytearray.

    'nb: we must initialize these also for MidiBuild (on no effects etc.)
    Dim PEDAL_FIRST As Byte       'pedal first index (eg we have HAMMER index 0)

    'pedal A/B (flags from PED.MODEA to PED.MODEB). legacy controllers have bit 7 set (pollback)

    ' Pedal auto-effect state (ro.pdl.okaytoggle from ROMEO, ped_autoeffect_state in beastie). per pedal.

    ' Pedal auto-effect holdreverse per ROMEO pedal.reverse state per pedal (ped_autoeffect_reverse in beastie. per pedal)

    'patch->active bytes (used in Pedal Active/Max transmitting to the Hot Rod).

    'Pedal database. When pollback is off, this data is window-expand scaled to 128 range.

    Dim _PageFswIndex As Byte
    Dim _PageLedColour As Byte
    Dim _PageLedFlash As Boolean
    Dim _PedalPosnColour As Byte

    'Colour/Flash bright/dim LED colours (colours use same brightness)

    'patch effect & command status
    Dim _RelaysNow As Byte               '1 = on  

    Dim bBankToggle As Boolean

    Dim _PageIndexPrev As Byte
    Dim _PatchIndexPrev As Byte
    Dim _RelaysPrev As Byte

    ''' <summary>
    ''' Status byte for Control Change. The low four bits carry the MIDI channel, so a 0-based
    ''' channel from 0 to 15 is added or ORed in. For example, channel index 2 gives &amp;HB2,
    ''' followed by two data bytes of 0-127 each.
    ''' </summary>
    Const _MIDI_CC As Byte = &HB0     ' = b1011-21
    ''' <summary>
    ''' Status byte for Program Change, built the same way: &amp;HC0 plus a 0-based channel from 0
    ''' to 15. Only one data byte (0-127) follows it.
    ''' </summary>
    Const _MIDI_PC As Byte = &HC0     ' = b1100-31

    Dim _AxeFxTempoNow As Byte           'from SYSEX_TEMPO dump
    Dim _AxeFxTempoPrev As Byte
    Dim _AxeFxRequests As Byte        'frmEmulator->MidiRecd() prevents a loop

    'conditional branching. this value is encoded into the next string coming from the MFC.
    Dim sConditionalDesc As String

    Dim MIDILeft As Integer     'offset so MIDI in doesn't overwrite the method tree

End Class
