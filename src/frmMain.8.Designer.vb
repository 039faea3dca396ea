Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkEffectToggleAsMomentary As CheckBox
    Friend WithEvents optEffectStartOff As RadioButton
    Friend WithEvents optEffectStartOn As RadioButton
    Friend WithEvents optEffectToggle As RadioButton
    Friend WithEvents optEffectMomentary As RadioButton
    Friend WithEvents optEffectSelect As RadioButton
    Friend WithEvents cmbEffectGroup As ComboBox
    Friend WithEvents labEffectGroup As Label
    Friend WithEvents grpGloablAxeFx As GroupBox
    Friend WithEvents labDisplayAxeFxModel As Label
    Friend WithEvents cmbAxeFxModel As ComboBox
    Friend WithEvents chkAxeFxTempoBacktrack As CheckBox
    Friend WithEvents chkAxeFxShowTempo As CheckBox
    Friend WithEvents chkAxeFxShowTuner As CheckBox
    Friend WithEvents butEffectRename As Button
    Friend WithEvents butStepperRemove As Button
    Friend WithEvents butStepperNew As Button
    Friend WithEvents labStepperHeader As Label
    Friend WithEvents lstSteppers As ListBox
    Friend WithEvents butStepperRename As Button
    Friend WithEvents labStepperTitle As Label
    Friend WithEvents butCtrlRemove As Button
    Friend WithEvents butCtrlNew As Button
    Friend WithEvents labPedalHeader As Label
    Friend WithEvents lstPedals As ListBox
    Friend WithEvents labFswModelImage As Label
    Friend WithEvents chkStepWrap As CheckBox
    Friend WithEvents chkStepPcSendStart As CheckBox
    Friend WithEvents spnStepStart As NumericUpDown
    Friend WithEvents labStepperStart As Label
    Friend WithEvents spnStepAmount As NumericUpDown
    Friend WithEvents labStepperAmount As Label
    Friend WithEvents spnStepLimitDown As NumericUpDown
    Friend WithEvents labStepperLimitDown As Label
    Friend WithEvents spnStepLimitUp As NumericUpDown
    Friend WithEvents labStepperLimitUp As Label
    Friend WithEvents spnStepCcNumber As NumericUpDown
    Friend WithEvents labStepperCcNumber As Label
    Friend WithEvents grpStepperType As GroupBox
    Friend WithEvents optStepTypeCc As RadioButton
    Friend WithEvents optStepTypeMsg As RadioButton
    Friend WithEvents lstStepperMessages As ListBox
    Friend WithEvents butCtrlRename As Button
End Class
