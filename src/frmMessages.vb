' Designer-generated partial form class that declares the dialog's controls and a few private
' fields for building messages. A top-level tab control and two inner tab controls are declared
' alongside tab pages, radio buttons, check boxes, combo boxes, numeric spinners and OK and Cancel
' buttons. Each control is declared WithEvents, so handlers elsewhere in the partial class can
' attach to it with Handles clauses. The private fields keep SysEx state: a hex character set for
' validation, a byte buffer with its own count, a flag, a key-name array and an error value.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMessages
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to this control through Handles clauses; reassigning the
    ''' field moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents tabMsg As System.Windows.Forms.TabControl
    Friend WithEvents tabMIDI As System.Windows.Forms.TabPage
    Friend WithEvents tabMsgMIDI As System.Windows.Forms.TabControl
    Friend WithEvents tabMidiCC As System.Windows.Forms.TabPage
    Friend WithEvents tabMidiPC As System.Windows.Forms.TabPage
    Friend WithEvents tabMidiRPN As System.Windows.Forms.TabPage
    Friend WithEvents tabMidiSysEx As System.Windows.Forms.TabPage
    Friend WithEvents tabMidiOther As System.Windows.Forms.TabPage
    Friend WithEvents tabMFC As System.Windows.Forms.TabPage
    Friend WithEvents tabMsgMFC As System.Windows.Forms.TabControl
    Friend WithEvents tabMfcPatch As System.Windows.Forms.TabPage
    Friend WithEvents tabMfcPage As System.Windows.Forms.TabPage
    Friend WithEvents tabMfcEffectStepper As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' WinForms radio buttons that share a parent container are mutually exclusive, so selecting
    ''' one clears the others in that container.
    ''' </summary>
    Friend WithEvents optMfcEffectOn As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcEffectOff As System.Windows.Forms.RadioButton
    Friend WithEvents labMfcEffectName As RoundedLabel
    Friend WithEvents optMidiOtherNoteOn As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherNoteOff As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherPitchBend As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherChanPressure As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherPolyPressure As System.Windows.Forms.RadioButton
    Friend WithEvents tabMfcAxeFX As System.Windows.Forms.TabPage
    ''' <summary>
    ''' NumericUpDown exposes its Value as Decimal, clamped to Minimum and Maximum, so code that
    ''' builds byte-sized fields from it must convert explicitly.
    ''' </summary>
    Friend WithEvents spnAxeFxTempo As System.Windows.Forms.NumericUpDown
    Friend WithEvents optMfcAxeFxTempoSet As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcAxeFxTempoGet As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcAxeFxScene As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcAxeFxPatch As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcAxeFxBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherSongContinue As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherSongSelect As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherSongStart As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherSongPosition As System.Windows.Forms.RadioButton
    Friend WithEvents optMidiOtherSongStop As System.Windows.Forms.RadioButton
    Friend WithEvents chkMfcPatchSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents optMfcPatchNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optMfcBankIndex As System.Windows.Forms.RadioButton
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents cmbMfcPatch As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMfcBank As System.Windows.Forms.ComboBox
    Friend WithEvents chkMfcEffectSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents optMfcStepperMin As System.Windows.Forms.RadioButton
    Friend WithEvents chkMfcStepperSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents optMfcStepperStart As System.Windows.Forms.RadioButton
    Friend WithEvents labMfcStepperName As RoundedLabel
    Friend WithEvents optMfcStepperMax As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The three CC spinners supply Decimal values; their Minimum and Maximum settings are the only
    ''' range limit visible here.
    ''' </summary>
    Friend WithEvents spnCcChannel As System.Windows.Forms.NumericUpDown
    Friend WithEvents spnCcValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents spnCcNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents labPatchCustomChannel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds 19 characters: the digits 0 to 9, uppercase A to F, a space, CR and LF. Lowercase a to
    ''' f are not in the set, so an exact match against it rejects them unless the input is
    ''' uppercased first.
    ''' </summary>
    Private Const sValid As String = "0123456789ABCDEF " & Chr(13) & Chr(10)  'Hex string match

    'SysEx Variables      '
    Private SysExMsgSize As Integer  'Number of Midi bytes, 0-.
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is ReDim'd or assigned;
    ''' SysExMsgSize is tracked separately and must be kept in step with it.
    ''' </summary>
    Private SysExMsgData() As Byte

    Private bSpaceOk As Boolean

    'Key Assignment variables
    Private sKeyNames() As String

    'SysEx Error
    Private SysExError As SysExErrorType

End Class
