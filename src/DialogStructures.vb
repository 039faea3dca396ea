''' <summary>
''' Value types and enums, each name prefixed with a form, group the fields and choices that code in
''' these files reads or sets; ShowFxGroupInfo, for example, picks the FxGroups tab before showing
''' its dialog.
''' </summary>
Public Structure frmBankPatch_BankPatchStruct
    Dim Title As String
    Dim MultiSelect As Boolean
    ''' <summary>
    ''' Arrays in a new structure value are Nothing until the caller allocates them.
    ''' </summary>
    Dim Unavailable() As Boolean
    Dim UnavailMsg As String
    Dim Selected() As Boolean
    Dim ShowSetBank As Boolean
    Dim SetBank As Boolean
    Dim LastSelection As Byte
    Dim Cancelled As Boolean
End Structure

Public Structure frmBrowse_OvrBrowseStruct
    Dim IndexNow As Byte
    Dim ShowAll As Boolean
End Structure

Public Enum frmBrowse_TabEnum
    Messages
    OverrideFsw
    FxAbbrevs
    FxGroups
    MidiCc
End Enum

Public Enum frmFsw2_FswType2Enum
    ''' <summary>
    ''' Zero is the default, so a new structure reads Cancelled until FswType2 is set.
    ''' </summary>
    Cancelled = 0
    OrHoldFsw2 = 1
    AndHoldFsw2 = 2
End Enum
Public Structure frmFsw2_FswType2Struct
    Dim FswFunc1 As String
    Dim FswFunc2 As String
    Dim FswType2 As frmFsw2_FswType2Enum
End Structure

Public Structure frmName_NameEntryStruct
    Dim Title As String
    Dim DataSet As SettingsType
    Dim Text As String
    Dim Cancelled As Boolean
    Dim CcNumber As Byte
    Dim CCValueOn As Byte
    Dim CCValueOff As Byte
End Structure

Public Enum frmPedal2_PedalType2Enum
    ''' <summary>
    ''' As with the footswitch type, a fresh structure defaults to Cancelled.
    ''' </summary>
    Cancelled = 0
    EffectSwitch = 1
    DualPedal = 2
End Enum
Public Structure frmPedal2_PedalType2Struct
    Dim PedalFunc1 As String
    Dim PedalFunc2 As String
    Dim PedalType2 As frmPedal2_PedalType2Enum
End Structure

Public Enum frmPicker_PickList
    PickEffects
    PickSteppersDown
    PickSteppersUp
    PickSteppers
    PickControllerA
    PickControllerB
    PickControllerMsg
End Enum

Public Structure frmPicker_PickerStruct
    Dim ShowPicklist As frmPicker_PickList
    Dim ExcludeName As String
    Dim SelectedName As String
    Dim Cancelled As Boolean
    Dim ShowNone As Boolean
    Dim IsNone As Boolean
    Dim NoneSelected As Boolean
End Structure
