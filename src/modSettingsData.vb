Module modSettingsData
    ''' <summary>
    ''' Two separate dirty marks. SetDirtyState sets Notepad only when its caller asks for it and
    ''' Settings otherwise, and it always clears both together.
    ''' </summary>
    Public Structure DirtyFlagsStruct
        Public Settings As Boolean
        Public Notepad As Boolean
    End Structure

    Public DirtyFlags As DirtyFlagsStruct
    Public EffectIndexNow As Integer
    Public StepperIndexNow As Integer

    Public MsgStartupSize As Byte
    Public MsgPatchDefaultSize As Byte
    ''' <summary>
    ''' The whole device image, MEMORY_BYTES long. LoadRawData zeroes it and then fills it,
    ''' ParseRawData reads it back, and the section map always sits at MAP_START.
    ''' </summary>
    Public RawData(MEMORY_BYTES - 1) As Byte
    Public bShowDebug As Boolean = False
    Public UnassignName As String = "None"
    Public ReservedNames As String = vbTab & UnassignName & vbTab
    ''' <summary>
    ''' Gate for SetData, SetDataBit and SetDataMask: while False these change nothing. SetName,
    ''' SetNameForModel and SetWord write while it is False only when bForceSet is passed.
    ''' </summary>
    Public bSetData As Boolean = False
    ''' <summary>
    ''' The model whose page names GetName reads and SetName writes. LoadRawData stamps it into
    ''' dgSavedModel, and CreateOverride shifts it into the high nibble of each new override block.
    ''' </summary>
    Public ModelIndexNow As Byte = TbModel.TB12

    ''' <summary>
    ''' Display names in TbModel order, so TbModelName(TbModel.TB8) is "TB-8".
    ''' </summary>
    Public TbModelName() As String = {"TB-5", "TB-6P", "TB-8", "TB-11P", "TB-12"}

    ''' <summary>
    ''' Values 0 to 4 also serve as positions. GetPedalBaseAddress and the global pedal table
    ''' multiply by them, and the high nibble of an override block's first byte holds one, which
    ''' ParseRawData rejects when above Max.
    ''' </summary>
    Public Enum TbModel As Byte
        TB5 = 0
        TB6P = 1
        TB8 = 2
        TB11P = 3
        TB12 = 4

        Max = 4
    End Enum

    ''' <summary>
    ''' Stored for each model and pedal in the global block from dgPedalTB5Type0 onward.
    ''' ParseRawData checks pedal actions and pedal overrides only when the type is BS2.
    ''' </summary>
    Public Enum PedalTypeEnum As Byte
        None = 0
        BS2 = 1
        Controller = 2
    End Enum

    ''' <summary>
    ''' Eighteen entries, mmGlobalStart to mmMessageBytes. Each even index holds a section's start
    ''' address in RawData, and the odd index after it holds that section's length in bytes.
    ''' </summary>
    Public MemoryMap(mmMessageBytes) As Integer
    Public PedalType(PEDAL_COUNT - 1) As PedalTypeEnum

    ''' <summary>
    ''' 65536 bytes: the length of RawData and the limit SpaceAvailable tests against.
    ''' </summary>
    Public Const MEMORY_BYTES As Integer = 64 * 1024
    Public Const BYTES_PER_CALIBRATION As Integer = 9
    Public Const TIMER0_MSEC As Double = 32.75

    Public Const NAME_CHAR_LIMIT As Byte = 12
    ''' <summary>
    ''' Every name field is 16 bytes. SetNameForModel writes up to 16 characters and zero-fills the
    ''' rest, and GetName stops at the first zero byte.
    ''' </summary>
    Public Const BYTES_PER_NAME As Byte = NAME_CHAR_LIMIT + 4

    Public Const PAGE_COUNT As Byte = 8 ' 0-7; Page numbers selectable from footswitches
    Public Const PATCHES_PER_BANK As Byte = 10
    ''' <summary>
    ''' 25 banks of PATCHES_PER_BANK 10 give patches 0 to 249, so a patch number fills a byte and
    ''' leaves no spare bit 7 for a hold flag.
    ''' </summary>
    Public Const MAX_PATCH As Integer = 249
    Public Const MAX_EFFECT As Integer = 99
    Public Const MAX_STEPPER As Integer = 24
    Public Const MAX_CUSTOM_STEP As Integer = 14
    Public Const MAX_BANK As Integer = 24
    Public Const MAX_CTRL As Integer = 24
    Public Const MAX_RELAY As Integer = 3
    Public Const PEDAL_COUNT As Integer = 3
    ''' <summary>
    ''' Highest pedal index (PEDAL_COUNT minus one), used as the loop bound wherever pedals 0 to 2
    ''' are visited.
    ''' </summary>
    Public Const MAX_PEDAL As Integer = 2
    Public Const CHARS_PER_LCD_ROW As Byte = 16

    Public Const FORCE_SET As Boolean = True
    ''' <summary>
    ''' Single-bit masks 1, 2, 4 up to 128, used for every flag byte below.
    ''' </summary>
    Public Const Bit0 As Byte = CByte(2 ^ 0)
    Public Const Bit1 As Byte = CByte(2 ^ 1)
    Public Const Bit2 As Byte = CByte(2 ^ 2)
    Public Const Bit3 As Byte = CByte(2 ^ 3)
    Public Const Bit4 As Byte = CByte(2 ^ 4)
    Public Const Bit5 As Byte = CByte(2 ^ 5)
    Public Const Bit6 As Byte = CByte(2 ^ 6)
    Public Const Bit7 As Byte = CByte(2 ^ 7)
    ''' <summary>
    ''' Five models, 0 to TbModel.Max.
    ''' </summary>
    Public Const TB_MODEL_COUNT As Integer = TbModel.Max + 1
    Public Const MAX_TB_MODEL As Integer = TbModel.Max

    Public Const SettingCode_AxeFxBlockNone As Integer = &H400 ' 1024
    ''' <summary>
    ''' Offset of the section map in RawData. LoadRawData writes MemoryMap here as 18 little-endian
    ''' words (bytes 128 to 163), and ParseRawData reads these bytes before anything else.
    ''' </summary>
    Public Const MAP_START As Integer = 128
    Public Const MAP_MAX As Integer = mmMessageBytes
    ''' <summary>
    ''' 2 bytes × 18 entries = 36 bytes.
    ''' </summary>
    Public Const MAP_BYTES As Integer = 2 * (MAP_MAX + 1)

    ''' <summary>
    ''' Indexes into MemoryMap. Each section's start is followed by its length, and the sections lie
    ''' in RawData in this order.
    ''' </summary>
    Public Const mmGlobalStart As Integer = 0
    Public Const mmGlobalBytes As Integer = 1
    Public Const mmLayoutStart As Integer = 2
    Public Const mmLayoutBytes As Integer = 3
    Public Const mmBankStart As Integer = 4
    Public Const mmBankBytes As Integer = 5
    Public Const mmPatchStart As Integer = 6
    Public Const mmPatchBytes As Integer = 7
    Public Const mmEffectStart As Integer = 8
    Public Const mmEffectBytes As Integer = 9
    Public Const mmStepperStart As Integer = 10
    Public Const mmStepperBytes As Integer = 11
    Public Const mmCtrlStart As Integer = 12
    Public Const mmCtrlBytes As Integer = 13
    Public Const mmOverrideStart As Integer = 14
    Public Const mmOverrideBytes As Integer = 15
    Public Const mmMessageStart As Integer = 16
    Public Const mmMessageBytes As Integer = 17

    ''' <summary>
    ''' Global block of 135 bytes, 0 to dgMAX. The dg constants below are offsets into it.
    ''' </summary>
    Public DataGlobal(dgMAX) As Byte
    ''' <summary>
    ''' The Temp copies are what LoadRawData writes out. StoreHelperSettings fills them from the
    ''' editing arrays and LoadRawData adds helper flags and message indexes to them, so the editing
    ''' arrays keep the user's own values.
    ''' </summary>
    Friend DataGlobalTemp(dgMAX) As Byte
    Public Const dgAuthor As Integer = 0
    ''' <summary>
    ''' Bytes 8 to 11 hold the version of the editor that last saved the data. LoadRawData stamps
    ''' the running version into them, and ParseRawData's upgrade steps compare against what was
    ''' loaded.
    ''' </summary>
    Public Const dgVersionMajor As Integer = 8
    Public Const dgVersionMinor As Integer = 9
    Public Const dgRevisionMajor As Integer = 10
    Public Const dgRevisionMinor As Integer = 11
    ''' <summary>
    ''' Set from ModelIndexNow on every LoadRawData.
    ''' </summary>
    Public Const dgSavedModel As Integer = 12
    Public Const dgDefaultMidiChannel As Integer = 16
    Public Const dgDefaultMidiMSB As Integer = 17
    Public Const dgDefaultMidiLSB As Integer = 18
    Public Const dgDefaultMidiCcOff As Integer = 19
    Public Const dgDefaultMidiCcOn As Integer = 20
    ''' <summary>
    ''' SetDefaultBacktracking reads bits 4 to 7 of this byte, one per relay, to set the four relay
    ''' backtrack flags.
    ''' </summary>
    Public Const dgDefaultRelays As Integer = 21
    Public Const dgPauseAfterPC As Integer = 32
    ''' <summary>
    ''' One bit per kind of item to backtrack; bits 4 to 7 are relays 1 to 4, in the same bit
    ''' positions as their default states in dgDefaultRelays.
    ''' </summary>
    Public Const dgBacktrackFlags As Integer = 40
    Public Const dgBacktrackFxFlag As Byte = Bit0
    Public Const dgBacktrackPedalsFlag As Byte = Bit1
    Public Const dgBacktrackBanksFlag As Byte = Bit2
    Public Const dgBacktrackCustomFlag As Byte = Bit3
    Public Const dgBacktrackRelay1Flag As Byte = Bit4
    Public Const dgBacktrackRelay2Flag As Byte = Bit5
    Public Const dgBacktrackRelay3Flag As Byte = Bit6
    Public Const dgBacktrackRelay4Flag As Byte = Bit7
    ''' <summary>
    ''' General option bits. HasStartupMsg replaced the separate byte 44 that older data used;
    ''' ParseRawData moves that byte into this bit.
    ''' </summary>
    Public Const dgGeneralFlags As Integer = 41
    Public Const dgGeneralBankPatchFlag As Byte = Bit0
    Public Const dgGeneralResetInLayout As Byte = Bit1
    Public Const dgGeneralPatchUpDownChangeBank As Byte = Bit2
    Public Const dgGeneralPatchUpDownLimits As Byte = Bit3
    Public Const dgGeneralFlashHoldLEDs As Byte = Bit4
    Public Const dgGeneralHasStartupMsg As Byte = Bit5
    ''' <summary>
    ''' Hold time byte. ParseRawData resets values outside MIN_HOLD to MAX_HOLD (9 to 61) to
    ''' DEF_HOLD (31) in older data.
    ''' </summary>
    Public Const dgFswHoldTime As Integer = 43
    Public Const MIN_HOLD As Integer = 9
    Public Const DEF_HOLD As Integer = 31
    Public Const MAX_HOLD As Integer = 61
    Public Const BYTES_PER_GLOBAL_PEDAL As Integer = 2
    ''' <summary>
    ''' Six global bytes per model: a type byte and a second byte for each of three pedals. Model
    ''' blocks start at 48, 54, 60, 66 and 72 in TbModel order. For example, TB-8 pedal 1 has its
    ''' type at 48 + 2×6 + 1×2 = 62.
    ''' </summary>
    Public Const BYTES_PER_GLOBAL_MODEL_PEDAL As Integer = 6
    Public Const dgPedalTB5Type0 As Integer = 48
    ''' <summary>
    ''' ParseRawData raises each nibble of this second byte to at least 1.
    ''' </summary>
    Public Const dgPedalTB5Pad0 As Integer = 49
    Public Const dgPedalTB5Type1 As Integer = 50
    Public Const dgPedalTB5Pad1 As Integer = 51
    Public Const dgPedalTB5Type2 As Integer = 52
    Public Const dgPedalTB5Pad2 As Integer = 53
    Public Const dgPedalTB6Type0 As Integer = 54
    Public Const dgPedalTB8Type0 As Integer = 60
    Public Const dgPedalTB11Type0 As Integer = 66
    Public Const dgPedalTB12Type0 As Integer = 72
    Public Const dgPageTB5UpDown As Integer = 78
    ''' <summary>
    ''' LCD option bits for page number, bank ID, patch ID and MIDI display.
    ''' </summary>
    Public Const dgLcdFlags As Integer = 87
    Public Const dgLcdFlagPageNum As Byte = Bit0
    Public Const dgLcdFlagBankID As Byte = Bit1
    Public Const dgLcdFlagPatchID As Byte = Bit4
    Public Const dgLcdFlagMidi1 As Byte = Bit5
    ''' <summary>
    ''' The low nibble holds a DisplayLcd0 choice and bits 6 and 7 hold a fallback value (64, 128 or
    ''' 192). dgLcdBottom does the same with DisplayLcd1, and StoreHelperSettings compares only the
    ''' low nibble.
    ''' </summary>
    Public Const dgLcdTop As Integer = 89
    Public Const dgLcdBottom As Integer = 90
    Public Const ABBREV_COUNT As Byte = 16
    Public Const ABBREV_PER_ROW As Byte = 8
    ''' <summary>
    ''' Sixteen abbreviation bytes, 91 to 106, eight per LCD row. AbbrevIsGroup marks an entry with
    ''' its top bit.
    ''' </summary>
    Public Const dgLcdFxAbbrev0 As Integer = 91
    Public Const AbbrevIsGroup As Byte = &H80

    Public Const dgAxeFxModel As Integer = 107
    Public Const dgAxeFxFlags As Integer = 108
    Public Const dgAxeFxFlagShowTuner As Byte = Bit0
    Public Const dgAxeFxFlagShowTempo As Byte = Bit1
    Public Const dgAxeFxFlagTempoBacktrack As Byte = Bit2
    Public Const dgAxeFxFlagPreset1 As Byte = Bit3
    Public Const dgAxeFxFlagAutoSync As Byte = Bit4
    ''' <summary>
    ''' Bits 6 and 7 together; ParseRawData clears both in older data.
    ''' </summary>
    Public Const dgAxeFxEffectOffMask As Byte = Bit6 Or Bit7
    Public Const dgAxeFxEffectOffBit6 As Byte = Bit6
    Public Const dgAxeFxEffectOffBit7 As Byte = Bit7
    ''' <summary>
    ''' Rebuilt from zero by StoreHelperSettings on every save and written only to DataGlobalTemp,
    ''' so the editing copy never holds it.
    ''' </summary>
    Public Const dgAxeFxHelperGetFlags As Integer = 109
    Public Const dgAxeFxFlagGetTempo As Byte = Bit0
    Public Const dgAxeFxFlagGetBlocks As Byte = Bit1
    Public Const dgAxeFxFlagGetPresetName As Byte = Bit2
    Public Const dgAxeFxFlagGetSceneName As Byte = Bit3
    Public Const dgAxeFxFlagGetLooperModes As Byte = Bit4

    Public Const dgLedColourGroup1 As Integer = 110 '16 bytes for 16 LEDs
    ''' <summary>
    ''' Last index of the global block, so the block is 135 bytes long.
    ''' </summary>
    Public Const dgMAX As Integer = 134

    ''' <summary>
    ''' Page-name area per model: PAGE_COUNT 8 names of CHARS_PER_LCD_ROW 16 bytes each.
    ''' </summary>
    Public Const BYTES_PER_MODEL_NAMES As Byte = 128
    '=== Layout Data ============================================================
    Public DataFsw(dfMAX) As Byte
    Friend DataFswTemp(dfMAX) As Byte
    ''' <summary>
    ''' The layout block (DataFsw) holds, in order: five page-name areas (0 to 639), footswitch
    ''' assignments (640 to 1647), pedal assignments, default page banks, and page LEDs, each in
    ''' TbModel order.
    ''' </summary>
    Public Const dfLayoutPageNameTB5 As Integer = 0
    Public Const dfLayoutPageNameTB6 As Integer = dfLayoutPageNameTB5 + BYTES_PER_MODEL_NAMES
    Public Const dfLayoutPageNameTB8 As Integer = dfLayoutPageNameTB6 + BYTES_PER_MODEL_NAMES
    Public Const dfLayoutPageNameTB11 As Integer = dfLayoutPageNameTB8 + BYTES_PER_MODEL_NAMES
    Public Const dfLayoutPageNameTB12 As Integer = dfLayoutPageNameTB11 + BYTES_PER_MODEL_NAMES

    '=== Individual Footswitch Data ============================================================
    Public Const BYTES_PER_FSW_ASSIGN As Integer = 3 'Action/Data1/Data2
    ''' <summary>
    ''' Each model gets PAGE_COUNT pages × its footswitch count × 3 bytes. This puts the model
    ''' starts at 640, 760, 904, 1096 and 1360, with the last byte at 1647.
    ''' </summary>
    Public Const dfLayoutFswTB5 As Integer = dfLayoutPageNameTB12 + BYTES_PER_MODEL_NAMES
    ''' <summary>
    ''' Offsets inside one 3-byte assignment. Byte 0 holds action A in its low nibble and action B
    ''' in its high nibble, byte 1 holds data A, and byte 2 holds data B.
    ''' </summary>
    Public Const dfLayoutAction As Integer = 0
    Public Const dfLayoutData As Integer = 1
    Public Const dfLayoutDataA As Byte = 1
    Public Const dfLayoutDataB As Byte = 2
    Public Const dfLayoutFswTB6 As Integer = dfLayoutFswTB5 + PAGE_COUNT * FswCountPerModel.TB5 * BYTES_PER_FSW_ASSIGN
    Public Const dfLayoutFswTB8 As Integer = dfLayoutFswTB6 + PAGE_COUNT * FswCountPerModel.TB6P * BYTES_PER_FSW_ASSIGN
    Public Const dfLayoutFswTB11 As Integer = dfLayoutFswTB8 + PAGE_COUNT * FswCountPerModel.TB8 * BYTES_PER_FSW_ASSIGN
    Public Const dfLayoutFswTB12 As Integer = dfLayoutFswTB11 + PAGE_COUNT * FswCountPerModel.TB11P * BYTES_PER_FSW_ASSIGN
    Public Const dfLayoutFswEND As Integer = dfLayoutFswTB12 + PAGE_COUNT * FswCountPerModel.TB12 * BYTES_PER_FSW_ASSIGN - 1
    ''' <summary>
    ''' Hold flag in bit 7 of data B. It is stripped with dfFswDataMask before the data is compared,
    ''' and it is kept when a bank number is remapped.
    ''' </summary>
    Public Const dfFswAndHold2 As Byte = Bit7
    Public Const dfFswDataMask As Byte = Not dfFswAndHold2

    '=== Individual Pedal Data ============================================================
    Public Const BYTES_PER_PEDAL_MODEL As Integer = 12
    Public Const BYTES_PER_PEDAL_ASSIGN As Integer = 3 'Action/Data1/Data2
    ''' <summary>
    ''' Bit 7 marks a dual pedal; dfPedalMaskDual removes it.
    ''' </summary>
    Public Const dfPedalIsDual As Byte = Bit7
    Public Const dfPedalMaskDual As Byte = Not dfPedalIsDual
    ''' <summary>
    ''' Twelve bytes per model starting at 1648. Three pedals of three bytes use nine of them, laid
    ''' out like a footswitch assignment.
    ''' </summary>
    Public Const dfLayoutPedalTB5 As Integer = dfLayoutFswEND + 1
    Public Const dfPedalAction0 As Integer = 0
    Public Const dfPedalData0a As Byte = 1
    Public Const dfPedalData0b As Byte = 2
    Public Const dfPedalAction1 As Integer = dfPedalAction0 + 1 * BYTES_PER_PEDAL_ASSIGN
    Public Const dfPedalData1a As Integer = 4
    Public Const dfPedalData1b As Integer = 5
    Public Const dfPedalAction2 As Integer = dfPedalAction0 + 2 * BYTES_PER_PEDAL_ASSIGN
    Public Const dfPedalData2a As Integer = 7
    Public Const dfPedalData2b As Integer = 8
    Public Const dfLayoutPedalTB6 As Integer = dfLayoutPedalTB5 + 1 * BYTES_PER_PEDAL_MODEL
    Public Const dfLayoutPedalTB8 As Integer = dfLayoutPedalTB6 + 1 * BYTES_PER_PEDAL_MODEL
    Public Const dfLayoutPedalTB11 As Integer = dfLayoutPedalTB8 + 1 * BYTES_PER_PEDAL_MODEL
    Public Const dfLayoutPedalTB12 As Integer = dfLayoutPedalTB11 + 1 * BYTES_PER_PEDAL_MODEL

    '=== Default Page/Bank Assignments ============================================================
    Public Const BYTES_PER_PAGEBANK As Integer = 8 'one byte per page
    ''' <summary>
    ''' One default bank byte per page for each model, starting at 1708. ReorderBankIndexes treats
    ''' 255 as no bank and leaves it alone.
    ''' </summary>
    Public Const dfPageBankTB5 As Integer = dfLayoutPedalTB12 + 1 * BYTES_PER_PEDAL_MODEL
    Public Const dfPageBankTB6 As Integer = dfPageBankTB5 + BYTES_PER_PAGEBANK
    Public Const dfPageBankTB8 As Integer = dfPageBankTB6 + BYTES_PER_PAGEBANK
    Public Const dfPageBankTB11 As Integer = dfPageBankTB8 + BYTES_PER_PAGEBANK
    Public Const dfPageBankTB12 As Integer = dfPageBankTB11 + BYTES_PER_PAGEBANK

    '=== Footswitch LED assignments ============================================================
    Public Const BYTES_PER_PAGE_LED_ASSIGN As Integer = 2 'one byte for FswIndex, one for flash setting
    Public Const BYTES_PER_MODEL_LED_ASSIGN As Integer = 16
    ''' <summary>
    ''' Two bytes per page for each model (footswitch index, then flash setting), 16 bytes per
    ''' model, starting at 1748.
    ''' </summary>
    Public Const dfPageLedTB5 As Integer = dfPageBankTB12 + BYTES_PER_PAGEBANK
    Public Const dfPageLedFlagFlashing As Byte = Bit7
    Public Const dfPageLedTB6 As Integer = dfPageLedTB5 + BYTES_PER_MODEL_LED_ASSIGN
    Public Const dfPageLedTB8 As Integer = dfPageLedTB6 + BYTES_PER_MODEL_LED_ASSIGN
    Public Const dfPageLedTB11 As Integer = dfPageLedTB8 + BYTES_PER_MODEL_LED_ASSIGN
    Public Const dfPageLedTB12 As Integer = dfPageLedTB11 + BYTES_PER_MODEL_LED_ASSIGN
    ''' <summary>
    ''' Last layout index, 1827, so DataFsw is 1828 bytes.
    ''' </summary>
    Public Const dfMAX As Integer = dfPageLedTB12 + BYTES_PER_MODEL_LED_ASSIGN - 1
    '===========================================================================================

    '=== Bank Data ============================================================
    Public Const PREAMBLE_BANK As Integer = 1 'Used in #BankDefine
    ''' <summary>
    ''' Bank record of 17 bytes: a 16-byte name and one index byte.
    ''' </summary>
    Public Const BYTES_PER_BANK As Integer = BYTES_PER_NAME + 1
    Public Const BANK_COUNT_MAX As Integer = MAX_BANK + 1

    Public DataBank(dbMAX) As Byte
    Friend DataBankTemp(dbMAX) As Byte
    Public Const dbBankCount As Integer = 0
    Public Const dbBankName As Integer = 1
    ''' <summary>
    ''' Last byte of bank 0's record (records start at 1). It holds the bank's previous position
    ''' until ReorderBankIndexes remaps references and resets it to the bank's current position.
    ''' </summary>
    Public Const dbBankIndex As Integer = BYTES_PER_NAME + 1
    ''' <summary>
    ''' 1 + 17 × 25 − 1 = 425.
    ''' </summary>
    Public Const dbMAX As Integer = BYTES_PER_BANK * BANK_COUNT_MAX

    '=== Patch Data ============================================================
    Public PatchIndexNow As Integer = -1
    ''' <summary>
    ''' Patch record of 28 bytes. Patch i starts at 5 + 28i, so dpPatchName doubles as the first
    ''' record's base.
    ''' </summary>
    Public Const BYTES_PER_PATCH As Integer = BYTES_PER_NAME + 12 'plus Custom Msg Index, Layout stuff
    Public Const PREAMBLE_PATCH As Integer = 5 'Used in #PatchDefine
    Public Const PATCH_COUNT_MAX As Integer = MAX_PATCH + 1 'number of patches (0-249)
    Public DataPatch(dpMAX) As Byte
    Friend DataPatchTemp(dpMAX) As Byte
    ''' <summary>
    ''' The preamble holds two words: the default select message index at bytes 1 and 2 and the
    ''' default deselect message index at bytes 3 and 4.
    ''' </summary>
    Public Const dpDefaultSelectMsgIndex As Integer = 1
    Public Const dpDefaultDeselectMsgIndex As Integer = 3
    Public Const dpPatchName As Integer = 5 'String 16 bytes
    Public Const dpMidiChannel As Integer = dpPatchName + BYTES_PER_NAME
    Public Const dpMidiMSB As Integer = dpMidiChannel + 1
    Public Const dpMidiLSB As Integer = dpMidiMSB + 1
    Public Const dpPcNumber As Integer = dpMidiLSB + 1
    ''' <summary>
    ''' Bit 0 marks a custom message; bit 1 marks a patch reached by patch up/down, which
    ''' ParseRawData derives from global byte 42 in older data.
    ''' </summary>
    Public Const dpPatchFlags As Integer = dpPcNumber + 1
    Public Const dpPatchCustomMsg As Byte = Bit0
    Public Const dpPatchUpDown As Byte = Bit1
    ''' <summary>
    ''' Little-endian word holding a 1-based message table index, where 0 means none. LoadRawData
    ''' writes it into the Temp copy, and ParseRawData reads it and then clears it.
    ''' </summary>
    Public Const dpSelectMsgIndex As Integer = dpPatchFlags + 1
    Public Const dpDeselectMsgIndex As Integer = dpSelectMsgIndex + 2
    ''' <summary>
    ''' Override group number, or 255 for none; DeleteOverrideGroup renumbers these.
    ''' </summary>
    Public Const dpOverrideIndex As Integer = dpDeselectMsgIndex + 2
    ''' <summary>
    ''' A patch number 0 to 249, or a SettingCode value from 253 upward; ReorderBankIndexes remaps
    ''' only the patch numbers.
    ''' </summary>
    Public Const dpPatchReselectCode As Integer = dpOverrideIndex + 1
    Public Const dpPatchReselectEffect As Integer = dpPatchReselectCode + 1 '= 32
    ''' <summary>
    ''' 5 + 28 × 250 − 1 = 7004.
    ''' </summary>
    Public Const dpMAX As Integer = PREAMBLE_PATCH + (BYTES_PER_PATCH * PATCH_COUNT_MAX) - 1
    Public Const BYTES_PER_EFFECT As Integer = 32
    Public Const PREAMBLE_EFFECT As Integer = 1 'Used in #EffectDefine
    Public Const EFFECT_COUNT_MAX As Integer = MAX_EFFECT + 1
    Public Const GROUP_COUNT_MAX As Integer = 25

    ''' <summary>
    ''' Effect record of 32 bytes, effect i at 1 + 32i: name 1 to 16, type 17, flags 18, then
    ''' one-byte fields up to 24, block id word at 25, On and Off message words at 27 and 29,
    ''' after-PC byte at 31 and helper CC value at 32.
    ''' </summary>
    Public DataEffect(deMAX) As Byte
    Friend DataEffectTemp(deMAX) As Byte

    'THESE ARE UNIQUE TO EACH EFFECT
    Public Const deFxCount As Integer = 0
    Public Const deFxName As Integer = deFxCount + 1
    Public Const deFxType As Integer = deFxName + BYTES_PER_NAME
    Public Const deFxFlags As Integer = deFxType + 1
    Public Const deFxFlagSendAfterPC_TSM As Byte = Bit0
    Public Const deFxFlagCustomBacktrack_TSM As Byte = Bit1
    Public Const deFxFlagOffIsOn_T As Byte = Bit2
    Public Const deFxAfterPc_TS As Integer = deFxFlags + 1
    Public Const deFxPressCount2_MS As Integer = deFxAfterPc_TS + 1
    Public Const deFxEffectIndex2_MS As Integer = deFxPressCount2_MS + 1
    Public Const deFxGroupNumber_TS As Integer = deFxEffectIndex2_MS + 1
    Public Const deFxPedalAB_TS As Integer = deFxGroupNumber_TS + 1
    Public Const deFxAbbrev_TS As Integer = deFxPedalAB_TS + 1
    ''' <summary>
    ''' Two bytes. StoreHelperSettings fills it in the saved copy for Axe-Fx models below AxeFx3.
    ''' </summary>
    Public Const deFxAxeFxBlockId As Integer = deFxAbbrev_TS + 1 'Byte/Word
    Public Const deFxMsgOnIndex As Integer = deFxAxeFxBlockId + 2 'Word
    Public Const deFxMsgOffIndex As Integer = deFxMsgOnIndex + 2 'Word
    ''' <summary>
    ''' The low nibble holds the user's AxeFxInfoTypeEnum choice. StoreHelperSettings adds helper
    ''' bits 4 to 7 in the saved copy, and ParseRawData masks them off again.
    ''' </summary>
    Public Const deFxAxeFxAfterPc As Integer = deFxMsgOffIndex + 2
    ''' <summary>
    ''' Filled only in the saved copy, with the third byte of the On message, or with 255 when the
    ''' On message is not CC.
    ''' </summary>
    Public Const deHelperCcValue1 As Integer = deFxAxeFxAfterPc + 1
    ''' <summary>
    ''' 1 + 32 × 100 − 1 = 3200.
    ''' </summary>
    Public Const deMAX As Integer = PREAMBLE_EFFECT + BYTES_PER_EFFECT * EFFECT_COUNT_MAX - 1

    '=== Stepper Data ============================================================
    Public Const BYTES_PER_STEPPER As Integer = 70
    Public Const PREAMBLE_STEPPER As Integer = 1 'Used in #StepperDefine
    Public Const STEPPER_COUNT_MAX As Integer = MAX_STEPPER + 1
    Public Const STEPPER_MSG_COUNT As Integer = MAX_CUSTOM_STEP + 1

    ''' <summary>
    ''' Stepper record of 70 bytes, stepper i at 1 + 70i. The common fields are followed by a CC
    ''' part and a custom-message part.
    ''' </summary>
    Public DataStepper(dsMAX) As Byte
    Friend DataStepperTemp(dsMAX) As Byte

    '===== Common ============================
    Public Const dsStepCount As Integer = 0
    Public Const dsStepName As Integer = dsStepCount + 1
    Public Const dsStepFlagsAll As Integer = dsStepName + BYTES_PER_NAME
    Public Const dsStepFlagIsMsg As Byte = Bit0
    Public Const dsStepFlagCustomBacktrack As Byte = Bit1
    Public Const dsStepFlagsCC As Integer = dsStepFlagsAll + 1
    Public Const dsStepFlagCCSendStartWithPC As Byte = Bit0
    Public Const dsStepFlagCCWrapAround As Byte = Bit1
    Public Const dsStepFlagCcPlus1 As Byte = Bit2
    Public Const dsStepFlagCCPersistentPC As Byte = Bit3

    '===== CC ==============================
    Public Const dsStepChannel As Integer = dsStepFlagsCC + 1 'byte
    Public Const dsStepCcNumberCC As Integer = dsStepChannel + 1
    Public Const dsStepLimitDownCC As Integer = dsStepCcNumberCC + 1
    Public Const dsStepLimitUpCC As Integer = dsStepLimitDownCC + 1
    Public Const dsStepAmountCC As Integer = dsStepLimitUpCC + 1
    Public Const dsStepStartValueCC As Integer = dsStepAmountCC + 1
    ''' <summary>
    ''' Word index of the stepper's default message; LoadRawData sets it in the saved copy.
    ''' </summary>
    Public Const dsStepMsgIndexCC As Integer = dsStepStartValueCC + 1

    '===== Custom Message ==============================
    Public Const dsStepFlagsMsg As Integer = dsStepMsgIndexCC + 4
    Public Const dsStepFlagMsgSendStartWithPC As Byte = Bit0
    Public Const dsStepFlagMsgWrapAround As Byte = Bit1
    Public Const dsStepFlagMsgPersistentPC As Byte = Bit3
    Public Const StepLimitDownMsg As Integer = 1
    Public Const dsStepLimitUpMsg As Integer = dsStepFlagsMsg + 2
    Public Const StepAmountMsg As Integer = 1 'byte
    Public Const dsStepStartValueMsg As Integer = dsStepLimitUpMsg + 2
    Public Const dsStepAxeFxAfterPc As Integer = dsStepStartValueMsg + 1
    Public Const dsStepAxeFx3BlockId As Integer = dsStepAxeFxAfterPc + 1
    ''' <summary>
    ''' Fifteen words, one per custom step (offsets 37 to 66). Step s of stepper i sits at
    ''' dsStepMsgIndex1 + 70i + 2s.
    ''' </summary>
    Public Const dsStepMsgIndex1 As Integer = dsStepAxeFx3BlockId + 2
    ''' <summary>
    ''' 1 + 70 × 25 − 1 = 1750.
    ''' </summary>
    Public Const dsMAX As Integer = PREAMBLE_STEPPER + BYTES_PER_STEPPER * STEPPER_COUNT_MAX - 1

    '=== Pedal Controller Data ============================================================
    Public Const BYTES_PER_CTRL As Integer = 24
    Public Const PREAMBLE_CTRL As Integer = 1 'Used in #CtrlDefine
    Public Const CTRL_COUNT_MAX As Integer = MAX_CTRL + 1

    Public DataCtrl(dcMAX) As Byte
    Friend DataCtrlTemp(dcMAX) As Byte

    '===== Common ============================
    Public Const dcCtrlCount As Integer = 0
    Public Const dcCtrlName As Integer = dcCtrlCount + 1
    Public Const dcCtrlChannel As Integer = dcCtrlName + BYTES_PER_NAME
    Public Const dcCtrlCcNumber As Integer = dcCtrlChannel + 1
    Public Const dcCtrlCcToeValue As Integer = dcCtrlCcNumber + 1
    Public Const dcCtrlCcHeelValue As Integer = dcCtrlCcToeValue + 1
    Public Const dcCtrlCcResetValue As Integer = dcCtrlCcHeelValue + 1
    Public Const dcCtrlFlags As Integer = dcCtrlCcResetValue + 1
    Public Const dcCtrlFlagSendResetWithPc As Byte = Bit0
    Public Const dcCtrlFlagSendCurrentWithPc As Byte = Bit1
    ''' <summary>
    ''' Bits 2 to 6 of the flags byte.
    ''' </summary>
    Public Const dcCtrlSendWithPcMask As Integer = Bit2 Or Bit3 Or Bit4 Or Bit5 Or Bit6
    Public Const dcCtrlFlagSendResetDisable As Byte = Bit2
    Public Const dcCtrlFlagSendResetSwitch As Byte = Bit3
    Public Const dcCtrlFlagAutoToeDown As Byte = Bit4
    Public Const dcCtrlFlagCustomBacktrack As Byte = Bit7
    ''' <summary>
    ''' Index of the effect this controller switches. ParseRawData uses it to clear the effect's
    ''' pedal A/B byte in older data.
    ''' </summary>
    Public Const dcAutoEffectIndex As Integer = dcCtrlFlags + 1 'control the where the pedal is on/off mapped to
    Public Const dcMAX As Integer = PREAMBLE_CTRL + BYTES_PER_CTRL * CTRL_COUNT_MAX - 1 ' 600

    '=== Overrides Data ============================================================
    Public DataOverride(0) As Byte
    ''' <summary>
    ''' Variable-length override area. Byte 0 holds the group count and byte 1 + g holds group g's
    ''' block count, followed by every group's 5-byte blocks in group order. It starts as one zero
    ''' byte, meaning no groups.
    ''' </summary>
    Friend DataOverrideTemp(0) As Byte
    Public Const PREAMBLE_OVR As Integer = 1 'Used in #OvrDefine
    Public Const doOvrGroupCount As Integer = 0
    ''' <summary>
    ''' First per-group block count; group g's count is at 1 + g.
    ''' </summary>
    Public Const doFswCount0 As Integer = doOvrGroupCount + 1

    '=== Individual Override Data ============================================================
    Public Const BYTES_PER_OVERRIDE As Integer = 5
    ''' <summary>
    ''' Block byte 0 holds the model in its high nibble and the page in bits 0 to 2. Bit 3 marks a
    ''' pedal, so ParseRawData treats a low nibble below 8 as a footswitch.
    ''' </summary>
    Public Const doOvrModelPage As Integer = 0
    Public Const doOvrPedalNib As Integer = Bit3
    Public Const doOvrPageMask As Byte = Bit0 Or Bit1 Or Bit2
    Public Const doOvrFswIndex As Integer = doOvrModelPage + 1
    ''' <summary>
    ''' Byte 1 holds the footswitch or pedal index in bits 0 to 5, with bit 6 set when half A is
    ''' present and bit 7 set when half B is present.
    ''' </summary>
    Public Const doOvrFswA As Byte = Bit6
    Public Const doOvrFswB As Byte = Bit7
    Public Const doOvrIndexMask As Byte = Not (doOvrFswA Or doOvrFswB)
    ''' <summary>
    ''' Bytes 2 to 4 of a block hold the actions (A in the low nibble, B in the high), data A and
    ''' data B, mirroring a footswitch assignment.
    ''' </summary>
    Public Const doOvrByte0 As Integer = doOvrFswIndex + 1
    Public Const doOvrByte1 As Integer = doOvrByte0 + 1
    Public Const doOvrByte2 As Integer = doOvrByte1 + 1
    Private Const doMIN As Integer = 0

    '=== Message Printf Data ============================================================
    Public Const dmMsgGroupCount As Integer = 0
    Public Const dmMsgGroupAddress1 As Integer = 2

    ''' <summary>
    ''' Message buffers of 255 bytes each. A size of 0 means the message is absent, and only the
    ''' sizes decide which messages LoadMemoryMap counts and LoadRawData writes.
    ''' </summary>
    Public MsgStartupData(254) As Byte
    Public MsgPatchDefaultData(254) As Byte
    Public MsgPatchCustomSize(MAX_PATCH) As Byte
    Public MsgPatchCustomData(MAX_PATCH, 254) As Byte
    ''' <summary>
    ''' The first index is 0 for the Off message and 1 for the On message.
    ''' </summary>
    Public MsgEffectSize(1, MAX_EFFECT) As Byte
    Public MsgEffectData(1, MAX_EFFECT, 254) As Byte
    Public MsgStepDefaultSize(MAX_STEPPER) As Byte
    Public MsgStepDefaultData(MAX_STEPPER, 254) As Byte
    ''' <summary>
    ''' Indexed by step first and then stepper, unlike the stepper-first order of the loops in
    ''' LoadRawData.
    ''' </summary>
    Public MsgStepCustomSize(MAX_CUSTOM_STEP, MAX_STEPPER) As Byte
    Public MsgStepCustomData(MAX_CUSTOM_STEP, MAX_STEPPER, 254) As Byte
    Public MsgShowing(4, 255, 1) As Byte

    ''' <summary>
    ''' Powers of two, so they can be combined as flags.
    ''' </summary>
    Public Enum ActionInfo As Byte
        None = 0
        AndHold2 = 1
        OrHold2 = 2
        BankChange = 4
        PageFunction = 8
    End Enum

    ''' <summary>
    ''' The low nibble holds what the user picks. The Helper values are the same choices shifted
    ''' left by four, which StoreHelperSettings ORs into the saved after-PC byte.
    ''' </summary>
    Public Enum AxeFxInfoTypeEnum As Byte
        NoSelection = 0
        SceneNumber = 1
        ChannelNumber = 2
        BlockState = 4
        LooperModes = 8
        NoHelpers = 15
        OnlyHelpers = 240
        HelperSceneNumber = 16
        HelperChannelNumber = 32
        HelperBlockState = 64
        HelperLooperModes = 128
    End Enum

    Public Enum AxeFxModel As Byte
        None = 0
        AxeFx2 = 1
        AxeFx2XL = 2
        AxeFx2XLplus = 3
        AxeFx3 = 4
        FM3 = 5
        FM9 = 6
    End Enum

    ''' <summary>
    ''' Numbered after the bank numbers 0 to 24. A BankFunction action's data therefore holds either
    ''' a bank (0 to 24) or one of these codes, up to the limit of 29 that ValidFswActionData
    ''' allows.
    ''' </summary>
    Public Enum BankFunction As Byte
        BankDown = 25
        BankUp = 26
        BankNow = 27
        BankToggle = 28
        BankPrev = 29
    End Enum

    ''' <summary>
    ''' Values 0 to 5 go in the low nibble and the Fallback values in bits 6 and 7. FallbackNothing
    ''' shares 0 with BankName, so the two parts are ORed together.
    ''' </summary>
    Public Enum DisplayLcd0 As Byte
        BankName = 0
        PageName = 1
        AxeFxPresetName = 2
        AxeFxPresetNumAndName = 3
        AxeFxSceneName = 4
        AxeFxSceneNumAndName = 5
        FallbackNothing = 0
        FallbackBankName = 64
        FallbackPatchName = 128
        FallbackPageName = 192
    End Enum

    Public Enum DisplayLcd1 As Byte
        PatchName = 0
        MidiProgram = 1
        MidiBankAndProgram = 2
        AxeFxPresetName = 3
        AxeFxPresetNumAndName = 4
        AxeFxSceneName = 5
        AxeFxSceneNumAndName = 6
        FallbackNothing = 0
        FallbackBankName = 64
        FallbackPatchName = 128
        FallbackPageName = 192
    End Enum

    Public Enum EffectFswType As Byte
        SelectFsw = 0
        ToggleFsw = 1
        MomentaryFsw = 2
        ToggleMomentaryFsw = 3
    End Enum

    ''' <summary>
    ''' AfterPcOff and AfterPCStart share 0.
    ''' </summary>
    Public Enum EffectStatePC As Byte
        AfterPcOff = 0
        AfterPCStart = 0
        AfterPcOn = 1
        AfterPcPersistent = 2
    End Enum

    ''' <summary>
    ''' Every value fits in four bits, because an assignment packs actions A and B into one byte.
    ''' </summary>
    Public Enum FswAction As Byte
        None = 0
        PatchNumber = 1
        PatchBank = 2
        PatchBankChange = 3
        PatchFunction = 4
        BankFunction = 5
        Effect = 6
        StepperDown = 7
        StepperUp = 8
        PageFunction = 9
        CtrlPedal = 15
    End Enum

    ''' <summary>
    ''' The numeric values are the footswitch counts that GetFswCount returns and the layout offsets
    ''' multiply by.
    ''' </summary>
    Public Enum FswCountPerModel As Byte
        TB5 = 5
        TB6P = 6
        TB8 = 8
        TB11P = 11
        TB12 = 12
    End Enum

    ''' <summary>
    ''' Bit 0 is red, bit 1 green and bit 2 blue, so the mixes follow: 3 = red + green, 5 = red +
    ''' blue, 6 = green + blue, 7 = all three.
    ''' </summary>
    Public Enum LedColour As Byte
        Black = 0
        Red = 1
        Green = 2
        Yellow = 3
        Blue = 4
        Magenta = 5
        Cyan = 6
        White = 7
        NoColour = 8
    End Enum

    Public Enum MessageGroup As Integer
        None = 0
        Startup = 1
        PatchSelect = 2
        PatchDeselect = 3
        EffectOn = 4
        EffectOff = 5
        Stepper = 6
    End Enum

    Public Enum MsgListType As Integer
        Startup = 0
        Patch = 1
        EffectOn = 2
        EffectOff = 3
        Stepper = 4
    End Enum

    ''' <summary>
    ''' Numbered after pages 0 to 7, so PageFunction data runs 0 to 10, as ValidFswActionData
    ''' allows.
    ''' </summary>
    Public Enum PageFunction As Byte
        PageDown = 8
        PageUp = 9
        PagePrev = 10
    End Enum

    ''' <summary>
    ''' Four codes, 0 to 3, the range ValidFswActionData allows for PatchFunction.
    ''' </summary>
    Public Enum PatchFunction As Byte
        PatchDown = 0
        PatchUp = 1
        Backtrack = 2
        PatchReset = 3
    End Enum

    Public Enum RgbColour As Integer
        Black = 0
        Red = 1
        Green = 2
        Yellow = 3
        Blue = 4
        Magenta = 5
        Cyan = 6
        White = 7
    End Enum

    ''' <summary>
    ''' Several names share values (254 and 255), so the meaning depends on the field the byte is
    ''' read from.
    ''' </summary>
    Public Enum SettingCode As Byte
        IsOff = 0
        IsOn = 1
        UseDefault = 254
        PatchBacktrack = 254
        PatchEffect = 253
        None = 255
        PatchReset = 255
    End Enum

    ''' <summary>
    ''' Marks every message as absent by zeroing all sizes. The data buffers keep their old bytes
    ''' but are ignored while their size is 0.
    ''' </summary>
    Public Sub InitMessageSizes()
        MsgStartupSize = 0
        MsgPatchDefaultSize = 0
        For iPatch As Byte = 0 To MAX_PATCH
            MsgPatchCustomSize(iPatch) = 0
        Next
        For iOnOff As Byte = 0 To 1
            For iEffect As Byte = 0 To MAX_EFFECT
                MsgEffectSize(iOnOff, iEffect) = 0
            Next
        Next
        For iStepper As Byte = 0 To MAX_STEPPER
            MsgStepDefaultSize(iStepper) = 0
        Next
        For iStep As Byte = 0 To MAX_CUSTOM_STEP
            For iStepper As Byte = 0 To MAX_STEPPER
                MsgStepCustomSize(iStep, iStepper) = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Recomputes the section layout from the current counts and returns the first byte past the
    ''' message section, which is the total memory in use. Each section starts at the end of the one
    ''' before, rounded up to a multiple of 128.
    ''' </summary>
    Public Function LoadMemoryMap() As Integer
        ' The first 256 bytes are left free for the map at MAP_START and whatever else lies before
        ' the global block.
        MemoryMap(mmGlobalStart) = 256
        MemoryMap(mmGlobalBytes) = dgMAX + 1
        ' (x + 127) >> 7 << 7 rounds up to a multiple of 128. With a 256 start and 135 bytes: 391
        ' + 127 = 518, and 518 >> 7 = 4, so the layout block starts at 512.
        MemoryMap(mmLayoutStart) = (MemoryMap(mmGlobalStart) + MemoryMap(mmGlobalBytes) + 127) >> 7 << 7
        MemoryMap(mmLayoutBytes) = dfMAX + 1
        MemoryMap(mmBankStart) = (MemoryMap(mmLayoutStart) + MemoryMap(mmLayoutBytes) + 127) >> 7 << 7
        ' Only the banks in use are counted. Three banks take 1 + 3 × 17 = 52 bytes.
        MemoryMap(mmBankBytes) = PREAMBLE_BANK + DataBank(dbBankCount) * BYTES_PER_BANK
        MemoryMap(mmPatchStart) = (MemoryMap(mmBankStart) + MemoryMap(mmBankBytes) + 127) >> 7 << 7
        ' Patches follow the bank count at ten per bank. Three banks take 5 + 30 × 28 = 845 bytes.
        MemoryMap(mmPatchBytes) = PREAMBLE_PATCH + DataBank(dbBankCount) * PATCHES_PER_BANK * BYTES_PER_PATCH
        MemoryMap(mmEffectStart) = (MemoryMap(mmPatchStart) + MemoryMap(mmPatchBytes) + 127) >> 7 << 7
        MemoryMap(mmEffectBytes) = PREAMBLE_EFFECT + DataEffect(deFxCount) * BYTES_PER_EFFECT
        MemoryMap(mmStepperStart) = (MemoryMap(mmEffectStart) + MemoryMap(mmEffectBytes) + 127) >> 7 << 7
        MemoryMap(mmStepperBytes) = PREAMBLE_STEPPER + DataStepper(dsStepCount) * BYTES_PER_STEPPER
        MemoryMap(mmCtrlStart) = (MemoryMap(mmStepperStart) + MemoryMap(mmStepperBytes) + 127) >> 7 << 7
        MemoryMap(mmCtrlBytes) = PREAMBLE_CTRL + DataCtrl(dcCtrlCount) * BYTES_PER_CTRL
        MemoryMap(mmOverrideStart) = (MemoryMap(mmCtrlStart) + MemoryMap(mmCtrlBytes) + 127) >> 7 << 7
        ' The preamble byte, then per group its count byte plus 5 bytes per block. For example,
        ' two groups of 1 and 3 blocks take 1 + (1 + 5) + (1 + 15) = 23 bytes.
        MemoryMap(mmOverrideBytes) = PREAMBLE_OVR
        Dim iMsgCount, iMsgBytes As Integer
        For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
            MemoryMap(mmOverrideBytes) += 1 + GetDataOverride(1 + iGroup) * BYTES_PER_OVERRIDE
        Next
        iMsgCount = 0
        ' The message section starts with a 2-byte message count.
        iMsgBytes = 2
        If MsgStartupSize > 0 Then
            iMsgCount += 1
            iMsgBytes += MsgStartupSize
        End If
        If MsgPatchDefaultSize > 0 Then
            iMsgCount += 1
            iMsgBytes += MsgPatchDefaultSize
        End If
        For iPatch As Byte = 0 To MAX_PATCH
            If MsgPatchCustomSize(iPatch) > 0 Then
                iMsgCount += 1
                iMsgBytes += MsgPatchCustomSize(iPatch)
            End If
        Next
        For iOnOff As Byte = 0 To 1
            For iEffect As Byte = 0 To MAX_EFFECT
                If MsgEffectSize(iOnOff, iEffect) > 0 Then
                    iMsgCount += 1
                    iMsgBytes += MsgEffectSize(iOnOff, iEffect)
                End If
            Next
        Next
        For iStepper As Byte = 0 To MAX_STEPPER
            If MsgStepDefaultSize(iStepper) > 0 Then
                iMsgCount += 1
                iMsgBytes += MsgStepDefaultSize(iStepper)
            End If
        Next
        For iStep As Byte = 0 To MAX_CUSTOM_STEP
            For iStepper As Byte = 0 To MAX_STEPPER
                If MsgStepCustomSize(iStep, iStepper) > 0 Then
                    iMsgCount += 1
                    iMsgBytes += MsgStepCustomSize(iStep, iStepper)
                End If
            Next
        Next
        MemoryMap(mmMessageStart) = (MemoryMap(mmOverrideStart) + MemoryMap(mmOverrideBytes) + 127) >> 7 << 7
        ' Each message costs a 2-byte table entry and a size byte on top of its data. With a
        ' 4-byte and a 3-byte message, that is 2 × 3 + 2 + 7 = 15 bytes.
        MemoryMap(mmMessageBytes) = iMsgCount * 3 + iMsgBytes
        Return MemoryMap(mmMessageStart) + MemoryMap(mmMessageBytes)
    End Function

    ''' <summary>
    ''' Rebuilds the map and checks whether adding extra bytes would pass MEMORY_BYTES. If it would,
    ''' the user is warned and False is returned.
    ''' </summary>
    Public Function SpaceAvailable(extra As Integer) As Boolean
        If LoadMemoryMap() + extra > MEMORY_BYTES Then
            modMsgBox.MsgBoxWarning("Sorry, there is not enough memory space left for this request.", "", Nothing)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes one byte into the chosen section. It does nothing while bSetData is False or when the
    ''' address is negative, and it marks the settings dirty only when the byte actually changes.
    ''' </summary>
    Public Sub SetData(SetType As SettingsType, iAddress As Integer, bytValue As Byte)
        If bSetData And iAddress >= 0 Then
            Select Case SetType
                Case SettingsType.Globals
                    If DataGlobal(iAddress) <> bytValue Then
                        DataGlobal(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Footswitches
                    If DataFsw(iAddress) <> bytValue Then
                        DataFsw(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Banks
                    If DataBank(iAddress) <> bytValue Then
                        DataBank(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Patches
                    If DataPatch(iAddress) <> bytValue Then
                        DataPatch(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Effects
                    If DataEffect(iAddress) <> bytValue Then
                        DataEffect(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Steppers
                    If DataStepper(iAddress) <> bytValue Then
                        DataStepper(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Controller
                    If DataCtrl(iAddress) <> bytValue Then
                        DataCtrl(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
                Case SettingsType.Override
                    If DataOverride(iAddress) <> bytValue Then
                        DataOverride(iAddress) = bytValue
                        SetDirtyState(True)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets or clears the bits of bytBitVal in one byte, under the same gate as SetData.
    ''' </summary>
    Public Sub SetDataBit(SetType As SettingsType, iAddress As Integer, bytBitVal As Byte, bValue As Boolean)
        If bSetData And iAddress >= 0 Then
            Select Case SetType
                Case SettingsType.Globals
                    ' True only when the bit differs from the wanted state. Setting Bit2 on 0x01
                    ' compares 0 with 0 and writes 0x05, while setting it again compares 4 with 0
                    ' and changes nothing. A several-bit mask in a mixed state matches neither
                    ' side and is left alone. The Banks section has no case here.
                    If (DataGlobal(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataGlobal(iAddress) = DataGlobal(iAddress) Or bytBitVal
                        Else
                            DataGlobal(iAddress) = DataGlobal(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Footswitches
                    If (DataFsw(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataFsw(iAddress) = DataFsw(iAddress) Or bytBitVal
                        Else
                            DataFsw(iAddress) = DataFsw(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Patches
                    If (DataPatch(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataPatch(iAddress) = DataPatch(iAddress) Or bytBitVal
                        Else
                            DataPatch(iAddress) = DataPatch(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Effects
                    If (DataEffect(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataEffect(iAddress) = DataEffect(iAddress) Or bytBitVal
                        Else
                            DataEffect(iAddress) = DataEffect(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Steppers
                    If (DataStepper(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataStepper(iAddress) = DataStepper(iAddress) Or bytBitVal
                        Else
                            DataStepper(iAddress) = DataStepper(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Controller
                    If (DataCtrl(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataCtrl(iAddress) = DataCtrl(iAddress) Or bytBitVal
                        Else
                            DataCtrl(iAddress) = DataCtrl(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
                Case SettingsType.Override
                    If (DataOverride(iAddress) And bytBitVal) = CByte(IIf(bValue, 0, bytBitVal)) Then
                        If bValue Then
                            DataOverride(iAddress) = DataOverride(iAddress) Or bytBitVal
                        Else
                            DataOverride(iAddress) = DataOverride(iAddress) And Not bytBitVal
                        End If
                        SetDirtyState(True)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Replaces only the bits in bytMask with those of bytNewVal. For example, mask 0xC0 with new
    ''' value 0x40 turns 0xFF into 0x3F Or 0x40 = 0x7F, and an unchanged result is not marked dirty.
    ''' </summary>
    Public Sub SetDataMask(SetType As SettingsType, iAddress As Integer, bytMask As Byte, bytNewVal As Byte)
        If bSetData And iAddress >= 0 Then
            Select Case SetType
                Case SettingsType.Globals
                    If (DataGlobal(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataGlobal(iAddress) = (DataGlobal(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Footswitches
                    If (DataFsw(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataFsw(iAddress) = (DataFsw(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Patches
                    If (DataPatch(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataPatch(iAddress) = (DataPatch(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Effects
                    If (DataEffect(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataEffect(iAddress) = (DataEffect(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Steppers
                    If (DataStepper(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataStepper(iAddress) = (DataStepper(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Controller
                    If (DataCtrl(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataCtrl(iAddress) = (DataCtrl(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
                Case SettingsType.Override
                    If (DataOverride(iAddress) And bytMask) <> (bytMask And bytNewVal) Then
                        DataOverride(iAddress) = (DataOverride(iAddress) And Not bytMask) Or (bytMask And bytNewVal)
                        SetDirtyState(True)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Keeps the main window's "* " title prefix and the two dirty flags in step. Any True call
    ''' sets exactly one flag, while a False call clears both.
    ''' </summary>
    Public Sub SetDirtyState(state As Boolean, Optional bSetNotesDirty As Boolean = False)
        If state Then
            ' The prefix is added once; the check on its first character stops it being doubled.
            If My.Forms.frmMain.Text.Substring(0, 1) <> "*" Then My.Forms.frmMain.Text = "* " & My.Forms.frmMain.Text
        Else
            If Left(My.Forms.frmMain.Text, 2) = "* " Then My.Forms.frmMain.Text = Mid(My.Forms.frmMain.Text, 3)
        End If
        If state Then
            If bSetNotesDirty Then
                DirtyFlags.Notepad = True
            Else
                DirtyFlags.Settings = True
            End If
        Else
            DirtyFlags.Settings = False
            DirtyFlags.Notepad = False
        End If
    End Sub

    ''' <summary>
    ''' Writes a name into the 16-byte field of item ind. Footswitch names are page names in the
    ''' given model's area, and all other types use that type's record stride. The name is trimmed,
    ''' written as character codes, and padded with zeros.
    ''' </summary>
    Public Sub SetNameForModel(SetType As SettingsType, ModelID As TbModel, ind As Byte, sName As String, Optional bForceSet As Boolean = False)
        Dim iBase As Integer
        If bSetData Or bForceSet Then
            Select Case SetType
                Case SettingsType.Footswitches
                    Select Case ModelID
                        Case TbModel.TB5
                            ' Page names sit 16 bytes apart, so TB-6P page 2 starts at 128 + 2 ×
                            ' 16 = 160.
                            iBase = dfLayoutPageNameTB5 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB6P
                            iBase = dfLayoutPageNameTB6 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB8
                            iBase = dfLayoutPageNameTB8 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB11P
                            iBase = dfLayoutPageNameTB11 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB12
                            iBase = dfLayoutPageNameTB12 + ind * CHARS_PER_LCD_ROW
                    End Select
                Case SettingsType.Banks
                    iBase = dbBankName + ind * BYTES_PER_BANK
                Case SettingsType.Patches
                    iBase = dpPatchName + ind * BYTES_PER_PATCH
                Case SettingsType.Effects
                    iBase = deFxName + ind * BYTES_PER_EFFECT
                Case SettingsType.Steppers
                    iBase = dsStepName + ind * BYTES_PER_STEPPER
                Case SettingsType.Controller
                    iBase = dcCtrlName + ind * BYTES_PER_CTRL
                Case Else
                    If bShowDebug Then modMsgBox.MsgBoxError("Called SetName() with invalid SettingsType", "", Nothing)
                    Exit Sub
            End Select
            ' Surrounding spaces are dropped. Characters past the 16th are not written, because
            ' the loop stops at BYTES_PER_NAME.
            sName = Trim(sName)
            Dim bytLen As Byte = CByte(Len(sName))
            For i As Integer = 0 To BYTES_PER_NAME - 1
                Select Case SetType
                    Case SettingsType.Footswitches
                        If i < bytLen Then
                            DataFsw(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataFsw(iBase + i) = 0
                        End If
                    Case SettingsType.Banks
                        If i < bytLen Then
                            DataBank(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataBank(iBase + i) = 0
                        End If
                    Case SettingsType.Patches
                        If i < bytLen Then
                            DataPatch(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataPatch(iBase + i) = 0
                        End If
                    Case SettingsType.Effects
                        If i < bytLen Then
                            DataEffect(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataEffect(iBase + i) = 0
                        End If
                    Case SettingsType.Steppers
                        If i < bytLen Then
                            DataStepper(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataStepper(iBase + i) = 0
                        End If
                    Case SettingsType.Controller
                        If i < bytLen Then
                            DataCtrl(iBase + i) = CByte(Asc(sName.Substring(i, 1)))
                        Else
                            DataCtrl(iBase + i) = 0
                        End If
                End Select
            Next
            ' Marks dirty even when the name is unchanged, unlike SetData.
            SetDirtyState(True)
        End If
    End Sub

    ''' <summary>
    ''' Returns False (after a warning) when another bank, effect, stepper or controller already has
    ''' this name, compared trimmed and case-insensitively. The item's own index is skipped, so
    ''' keeping its current name passes.
    ''' </summary>
    Public Function NoDupe(SetType As SettingsType, sNewName As String, ItemIndexNow As Byte) As Boolean
        Dim sUpperName As String = sNewName.Trim().ToUpper()
        Dim iLast As Integer
        Dim sDesc As String
        Select Case SetType
            Case SettingsType.Banks
                iLast = DataBank(dbBankCount) - 1
                sDesc = "a Bank"
            Case SettingsType.Effects
                iLast = DataEffect(deFxCount) - 1
                sDesc = "an Effect"
            Case SettingsType.Steppers
                iLast = DataStepper(dsStepCount) - 1
                sDesc = "a Stepper"
            Case SettingsType.Controller
                iLast = DataCtrl(dcCtrlCount) - 1
                sDesc = "a Pedal Controller"
            ' Patches and footswitch pages have no uniqueness rule and always pass.
            Case Else
                Return True
        End Select
        For i As Integer = 0 To iLast
            If i <> ItemIndexNow Then
                If GetName(SetType, i).Trim().ToUpper() = sUpperName Then
                    modMsgBox.MsgBoxWarning("There is already " & sDesc & " named " & sNewName, "Cannot Rename", Nothing)
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Public Sub SetName(SetType As SettingsType, ind As Byte, sName As String, Optional bForceSet As Boolean = False)
        SetNameForModel(SetType, CType(ModelIndexNow, TbModel), ind, sName, bForceSet)
    End Sub

    ''' <summary>
    ''' Reads item ind's name, or returns "" for an index outside 0 to 255 or beyond the current
    ''' count of that type. Footswitch names are the page names of ModelIndexNow.
    ''' </summary>
    Public Function GetName(SetType As SettingsType, ind As Integer) As String
        Dim sName As String = ""
        Dim iBase As Integer
        If ind < 0 Or ind > 255 Then
            iBase = -1
        Else
            Select Case SetType
                Case SettingsType.Footswitches
                    Select Case ModelIndexNow
                        Case TbModel.TB5
                            iBase = dfLayoutPageNameTB5 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB6P
                            iBase = dfLayoutPageNameTB6 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB8
                            iBase = dfLayoutPageNameTB8 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB11P
                            iBase = dfLayoutPageNameTB11 + ind * CHARS_PER_LCD_ROW
                        Case TbModel.TB12
                            iBase = dfLayoutPageNameTB12 + ind * CHARS_PER_LCD_ROW
                        Case Else
                            iBase = -1
                    End Select
                Case SettingsType.Banks
                    ' Banks, patches, effects, steppers and controllers are all bounded by their
                    ' live counts; patches by banks × 10.
                    If ind < DataBank(dbBankCount) Then
                        iBase = dbBankName + ind * BYTES_PER_BANK
                    Else
                        iBase = -1
                    End If
                Case SettingsType.Patches
                    If ind < DataBank(dbBankCount) * PATCHES_PER_BANK Then
                        iBase = dpPatchName + ind * BYTES_PER_PATCH
                    Else
                        iBase = -1
                    End If
                Case SettingsType.Effects
                    If ind < DataEffect(deFxCount) Then
                        iBase = deFxName + ind * BYTES_PER_EFFECT
                    Else
                        iBase = -1
                    End If
                Case SettingsType.Steppers
                    If ind < DataStepper(dsStepCount) Then
                        iBase = dsStepName + ind * BYTES_PER_STEPPER
                    Else
                        iBase = -1
                    End If
                Case SettingsType.Controller
                    If ind < DataCtrl(dcCtrlCount) Then
                        iBase = dcCtrlName + ind * BYTES_PER_CTRL
                    Else
                        iBase = -1
                    End If
                Case Else
                    iBase = -1
            End Select
        End If
        If iBase < 0 Then
            If bShowDebug Then modMsgBox.MsgBoxError("Called GetName() with invalid Index or SettingsType", "", Nothing)
            Return ""
        Else
            Dim sChar As String = vbNullChar
            For i As Integer = 0 To BYTES_PER_NAME - 1
                Select Case SetType
                    Case SettingsType.Footswitches
                        sChar = Chr(DataFsw(iBase + i))
                    Case SettingsType.Banks
                        sChar = Chr(DataBank(iBase + i))
                    Case SettingsType.Patches
                        sChar = Chr(DataPatch(iBase + i))
                    Case SettingsType.Effects
                        sChar = Chr(DataEffect(iBase + i))
                    Case SettingsType.Steppers
                        sChar = Chr(DataStepper(iBase + i))
                    Case SettingsType.Controller
                        sChar = Chr(DataCtrl(iBase + i))
                End Select
                ' Reading stops at the first zero byte. A full 16-character name has no terminator
                ' and uses all 16 bytes.
                If sChar = vbNullChar Then Exit For
                sName &= sChar
            Next
            ' Trailing spaces are dropped, so "Clean" followed by zeros and "Clean " followed by
            ' zeros both read back as "Clean".
            Return RTrim(sName)
        End If
    End Function

    ''' <summary>
    ''' Returns the model's footswitch count from FswCountPerModel, or 0 for an unknown model, which
    ''' makes the callers' 1-to-count loops run zero times.
    ''' </summary>
    Public Function GetFswCount(ModelID As TbModel) As Byte
        Select Case ModelID
            Case TbModel.TB5
                Return FswCountPerModel.TB5
            Case TbModel.TB6P
                Return FswCountPerModel.TB6P
            Case TbModel.TB8
                Return FswCountPerModel.TB8
            Case TbModel.TB11P
                Return FswCountPerModel.TB11P
            Case TbModel.TB12
                Return FswCountPerModel.TB12
            Case Else
                If bShowDebug Then modMsgBox.MsgBoxError("Called GetFswCount() with invalid model index", "", Nothing)
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Stores a 16-bit value little-endian at iAddress and iAddress + 1. For example, 1024
    ''' (&amp;H400) becomes 0x00 then 0x04. Unlike SetData it writes and marks dirty without
    ''' checking for a change.
    ''' </summary>
    Public Sub SetWord(SetType As SettingsType, iAddress As Integer, iData As Integer, Optional bForceSet As Boolean = False)
        If bSetData Or bForceSet Then
            Select Case SetType
                Case SettingsType.Footswitches
                    DataFsw(iAddress) = CByte(iData And &HFF)
                    DataFsw(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Patches
                    DataPatch(iAddress) = CByte(iData And &HFF)
                    DataPatch(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Effects
                    DataEffect(iAddress) = CByte(iData And &HFF)
                    DataEffect(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Steppers
                    DataStepper(iAddress) = CByte(iData And &HFF)
                    DataStepper(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Controller
                    DataCtrl(iAddress) = CByte(iData And &HFF)
                    DataCtrl(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Override
                    DataOverride(iAddress) = CByte(iData And &HFF)
                    DataOverride(iAddress + 1) = CByte(iData >> 8)
                Case SettingsType.Globals
                    DataGlobal(iAddress) = CByte(iData And &HFF)
                    DataGlobal(iAddress + 1) = CByte(iData >> 8)
            End Select
            SetDirtyState(True)
        End If
    End Sub

    ''' <summary>
    ''' Reads the little-endian word that SetWord stores: low byte + high byte × 256.
    ''' </summary>
    Public Function GetWord(SetType As SettingsType, iAddress As Integer) As UShort
        Select Case SetType
            Case SettingsType.Footswitches
                Return CUShort(DataFsw(iAddress) + DataFsw(iAddress + 1) * 256)
            Case SettingsType.Patches
                Return CUShort(DataPatch(iAddress) + DataPatch(iAddress + 1) * 256)
            Case SettingsType.Effects
                Return CUShort(DataEffect(iAddress) + DataEffect(iAddress + 1) * 256)
            Case SettingsType.Steppers
                Return CUShort(DataStepper(iAddress) + DataStepper(iAddress + 1) * 256)
            Case SettingsType.Controller
                Return CUShort(DataCtrl(iAddress) + DataCtrl(iAddress + 1) * 256)
            Case SettingsType.Override
                Return CUShort(DataOverride(iAddress) + DataOverride(iAddress + 1) * 256)
            Case SettingsType.Globals
                Return CUShort(DataGlobal(iAddress) + DataGlobal(iAddress + 1) * 256)
            Case Else
                If bShowDebug Then modMsgBox.MsgBoxError("Called GetWord() with invalid SettingsType", "", Nothing)
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns the index of the first item whose stored name equals sName exactly (case-sensitive),
    ''' or -1. GetName right-trims the stored name, so a search string with trailing spaces never
    ''' matches.
    ''' </summary>
    Public Function GetNameIndex(SetType As SettingsType, sName As String) As Integer
        Select Case SetType
            Case SettingsType.Banks
                For i As Integer = 0 To DataBank(dbBankCount) - 1
                    If sName = GetName(SettingsType.Banks, i) Then Return i
                Next
                If bShowDebug Then modMsgBox.MsgBoxError("Bank '" & sName & "' not found", "", Nothing)
                Return -1
            Case SettingsType.Effects
                For i As Integer = 0 To DataEffect(deFxCount) - 1
                    If sName = GetName(SettingsType.Effects, i) Then Return i
                Next
                If bShowDebug Then modMsgBox.MsgBoxError("Effect '" & sName & "' not found", "", Nothing)
                Return -1
            Case SettingsType.Steppers
                For i As Integer = 0 To DataStepper(dsStepCount) - 1
                    If sName = GetName(SettingsType.Steppers, i) Then Return i
                Next
                If bShowDebug Then modMsgBox.MsgBoxError("Stepper '" & sName & "' not found", "", Nothing)
                Return -1
            Case SettingsType.Controller
                For i As Integer = 0 To DataCtrl(dcCtrlCount) - 1
                    If sName = GetName(SettingsType.Controller, i) Then Return i
                Next
                If bShowDebug Then modMsgBox.MsgBoxError("Pedal '" & sName & "' not found", "", Nothing)
                Return -1
            Case Else
                If bShowDebug Then modMsgBox.MsgBoxError("Invalid SettingType (" & SetType.ToString() & ") in GetNameIndex()", "", Nothing)
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' Each model has eight pages of 2 LED bytes. TB-8 page 3 is at 1780 + 3 × 2 = 1786, and an
    ''' unknown model gives 0.
    ''' </summary>
    Public Function GetPageLedBaseAddress(ModelID As TbModel, PageNum As Byte) As Integer
        Select Case ModelID
            Case TbModel.TB5
                Return dfPageLedTB5 + PageNum * BYTES_PER_PAGE_LED_ASSIGN
            Case TbModel.TB6P
                Return dfPageLedTB6 + PageNum * BYTES_PER_PAGE_LED_ASSIGN
            Case TbModel.TB8
                Return dfPageLedTB8 + PageNum * BYTES_PER_PAGE_LED_ASSIGN
            Case TbModel.TB11P
                Return dfPageLedTB11 + PageNum * BYTES_PER_PAGE_LED_ASSIGN
            Case TbModel.TB12
                Return dfPageLedTB12 + PageNum * BYTES_PER_PAGE_LED_ASSIGN
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Offset 0 is the footswitch index and offset 1 the flash setting.
    ''' </summary>
    Public Function GetPageLED(ModelID As TbModel, PageNum As Byte, bGetFswIndex As Boolean) As Byte
        Dim iAddress As Integer = GetPageLedBaseAddress(ModelID, PageNum)
        Return DataFsw(iAddress + CInt(IIf(bGetFswIndex, 0, 1)))
    End Function

    ''' <summary>
    ''' Splits the action byte. For 0x56, A gives 6 (Effect) and B gives 5 (BankFunction).
    ''' </summary>
    Public Function GetFswDefaultAction(ModelID As TbModel, PageNum As Byte, FswIndex As Byte, bFswIsA As Boolean) As FswAction
        Dim iAddress As Integer = GetFswBaseAddress(ModelID, PageNum, FswIndex)
        If bFswIsA Then
            Return CType(DataFsw(iAddress) And 15, FswAction)
        Else
            Return CType(DataFsw(iAddress) >> 4, FswAction)
        End If
    End Function

    Public Function GetFswDefaultData(ModelID As TbModel, PageNum As Byte, FswIndex As Byte, bFswIsA As Boolean) As Byte
        Dim iAddress As Integer = GetFswBaseAddress(ModelID, PageNum, FswIndex)
        If bFswIsA Then
            Return DataFsw(iAddress + dfLayoutDataA)
        Else
            Return DataFsw(iAddress + dfLayoutDataB)
        End If
    End Function

    ''' <summary>
    ''' FswIndex is 1-based. TB-8 page 2 footswitch 3 is at 904 + (3 − 1) × 3 + 2 × 8 × 3 = 958.
    ''' </summary>
    Public Function GetFswBaseAddress(ModelID As TbModel, PageNum As Byte, FswIndex As Byte) As Integer
        Select Case ModelID
            Case TbModel.TB5
                Return dfLayoutFswTB5 + (FswIndex - 1) * BYTES_PER_FSW_ASSIGN + PageNum * FswCountPerModel.TB5 * BYTES_PER_FSW_ASSIGN
            Case TbModel.TB6P
                Return dfLayoutFswTB6 + (FswIndex - 1) * BYTES_PER_FSW_ASSIGN + PageNum * FswCountPerModel.TB6P * BYTES_PER_FSW_ASSIGN
            Case TbModel.TB8
                Return dfLayoutFswTB8 + (FswIndex - 1) * BYTES_PER_FSW_ASSIGN + PageNum * FswCountPerModel.TB8 * BYTES_PER_FSW_ASSIGN
            Case TbModel.TB11P
                Return dfLayoutFswTB11 + (FswIndex - 1) * BYTES_PER_FSW_ASSIGN + PageNum * FswCountPerModel.TB11P * BYTES_PER_FSW_ASSIGN
            ' Any model value outside 0 to 3 is addressed as TB-12.
            Case Else
                Return dfLayoutFswTB12 + (FswIndex - 1) * BYTES_PER_FSW_ASSIGN + PageNum * FswCountPerModel.TB12 * BYTES_PER_FSW_ASSIGN
        End Select
    End Function

    ''' <summary>
    ''' Relies on the TbModel values 0 to 4 matching the block order. TB-11P pedal 1 is at 1648 + 3
    ''' × 12 + 1 × 3 = 1687.
    ''' </summary>
    Public Function GetPedalBaseAddress(ModelID As TbModel, PedalIndex As Byte) As Integer
        Return dfLayoutPedalTB5 + ModelID * BYTES_PER_PEDAL_MODEL + PedalIndex * BYTES_PER_PEDAL_ASSIGN
    End Function

    ''' <summary>
    ''' Only TB-6P and TB-11P return True.
    ''' </summary>
    Public Function HasOnboardPedal(ModelID As TbModel) As Boolean
        Return ModelID = TbModel.TB6P Or ModelID = TbModel.TB11P
    End Function

    ''' <summary>
    ''' Copies every section into its Temp array and then, in those copies only, derives the values
    ''' the saved data carries for the Axe-Fx helpers: block ids, helper CC values, helper bits in
    ''' the after-PC bytes, and the global get-flags byte. LoadRawData calls it first, so the
    ''' editing arrays never hold these derived bits.
    ''' </summary>
    Public Sub StoreHelperSettings()
        Array.Copy(DataGlobal, DataGlobalTemp, DataGlobal.GetUpperBound(0) + 1)
        Array.Copy(DataFsw, DataFswTemp, DataFsw.GetUpperBound(0) + 1)
        Array.Copy(DataBank, DataBankTemp, DataBank.GetUpperBound(0) + 1)
        Array.Copy(DataPatch, DataPatchTemp, DataPatch.GetUpperBound(0) + 1)
        Array.Copy(DataEffect, DataEffectTemp, DataEffect.GetUpperBound(0) + 1)
        Array.Copy(DataStepper, DataStepperTemp, DataStepper.GetUpperBound(0) + 1)
        Array.Copy(DataCtrl, DataCtrlTemp, DataCtrl.GetUpperBound(0) + 1)
        ' The override area changes length, so its Temp copy is resized to match before copying.
        ReDim DataOverrideTemp(DataOverride.GetUpperBound(0))
        Array.Copy(DataOverride, DataOverrideTemp, DataOverride.GetUpperBound(0) + 1)
        Dim bNeedPresetName As Boolean = False
        Dim bNeedSceneName As Boolean = False
        Dim bNeedBlocks As Boolean = False
        Dim bNeedLooperModes As Boolean = False
        Dim iAddress As Integer
        For i As Integer = 0 To DataEffectTemp(deFxCount) - 1
            iAddress = deFxAxeFxAfterPc + i * BYTES_PER_EFFECT
            ' The CC test is made by modMessages.EffectOnIsCc on the effect's index.
            If modMessages.EffectOnIsCc(CByte(i)) Then
                ' Covers Axe-Fx models 1 to 3 only: below AxeFx3 and not None.
                If DataGlobalTemp(dgAxeFxModel) < AxeFxModel.AxeFx3 And DataGlobalTemp(dgAxeFxModel) <> AxeFxModel.None Then
                    If DataEffectTemp(iAddress) = AxeFxInfoTypeEnum.BlockState Then
                        ' When the after-PC choice is exactly BlockState, the block id becomes the
                        ' second byte of the effect's On message masked to 7 bits, with a zero
                        ' high byte.
                        DataEffectTemp(deFxAxeFxBlockId + i * BYTES_PER_EFFECT) = CByte(MsgEffectData(1, i, 1) And 127)
                        DataEffectTemp(deFxAxeFxBlockId + i * BYTES_PER_EFFECT + 1) = 0
                    End If
                End If
                ' The third byte of the On message is kept as the helper CC value.
                DataEffectTemp(deHelperCcValue1 + i * BYTES_PER_EFFECT) = MsgEffectData(1, i, 2)
                ' Only the first of scene, channel or block state found is mirrored into its
                ' helper bit (bits 4, 5 and 6, matching the Helper values), and the matching
                ' get-flag is requested.
                If (DataEffectTemp(iAddress) And AxeFxInfoTypeEnum.SceneNumber) <> 0 Then
                    DataEffectTemp(iAddress) = DataEffectTemp(iAddress) Or Bit4
                    bNeedSceneName = True
                ElseIf (DataEffectTemp(iAddress) And AxeFxInfoTypeEnum.ChannelNumber) <> 0 Then
                    DataEffectTemp(iAddress) = DataEffectTemp(iAddress) Or Bit5
                    bNeedBlocks = True
                ElseIf (DataEffectTemp(iAddress) And AxeFxInfoTypeEnum.BlockState) <> 0 Then
                    DataEffectTemp(iAddress) = DataEffectTemp(iAddress) Or Bit6
                    bNeedBlocks = True
                End If
            Else
                ' Effects whose On message is not CC get 255 as their helper CC value.
                DataEffectTemp(deHelperCcValue1 + i * BYTES_PER_EFFECT) = 255
            End If
            ' Looper modes are checked separately, so an effect can carry bit 7 alongside one of
            ' bits 4 to 6.
            If (DataEffectTemp(iAddress) And AxeFxInfoTypeEnum.LooperModes) <> 0 Then
                DataEffectTemp(iAddress) = DataEffectTemp(iAddress) Or Bit7
                bNeedLooperModes = True
            End If
        Next
        For i As Integer = 0 To DataStepperTemp(dsStepCount) - 1
            iAddress = dsStepAxeFxAfterPc + i * BYTES_PER_STEPPER
            ' Only CC steppers (message flag clear) with a lower limit of 0 get helper bits, and
            ' only for scene or channel.
            If (DataStepperTemp(dsStepFlagsAll + i * BYTES_PER_STEPPER) And dsStepFlagIsMsg) = 0 Then
                If DataStepperTemp(dsStepLimitDownCC + i * BYTES_PER_STEPPER) = 0 Then
                    If (DataStepperTemp(iAddress) And AxeFxInfoTypeEnum.SceneNumber) <> 0 Then
                        DataStepperTemp(iAddress) = DataStepperTemp(iAddress) Or Bit4
                        bNeedSceneName = True
                    ElseIf (DataStepperTemp(iAddress) And AxeFxInfoTypeEnum.ChannelNumber) <> 0 Then
                        DataStepperTemp(iAddress) = DataStepperTemp(iAddress) Or Bit5
                        bNeedBlocks = True
                    End If
                End If
            End If
        Next
        ' Only the low nibble, the display choice, decides whether preset or scene names are
        ' needed; the fallback bits are ignored.
        Select Case DataGlobalTemp(dgLcdTop) And 15
            Case DisplayLcd0.AxeFxPresetName, DisplayLcd0.AxeFxPresetNumAndName
                bNeedPresetName = True
            Case DisplayLcd0.AxeFxSceneName, DisplayLcd0.AxeFxSceneNumAndName
                bNeedSceneName = True
        End Select
        Select Case DataGlobalTemp(dgLcdBottom) And 15
            Case DisplayLcd1.AxeFxPresetName, DisplayLcd1.AxeFxPresetNumAndName
                bNeedPresetName = True
            Case DisplayLcd1.AxeFxSceneName, DisplayLcd1.AxeFxSceneNumAndName
                bNeedSceneName = True
        End Select
        ' Rebuilt from zero, so a feature no longer used stops being requested.
        DataGlobalTemp(dgAxeFxHelperGetFlags) = 0
        If bNeedBlocks Then DataGlobalTemp(dgAxeFxHelperGetFlags) = DataGlobalTemp(dgAxeFxHelperGetFlags) Or dgAxeFxFlagGetBlocks
        If bNeedPresetName Then DataGlobalTemp(dgAxeFxHelperGetFlags) = DataGlobalTemp(dgAxeFxHelperGetFlags) Or dgAxeFxFlagGetPresetName
        If bNeedSceneName Then DataGlobalTemp(dgAxeFxHelperGetFlags) = DataGlobalTemp(dgAxeFxHelperGetFlags) Or dgAxeFxFlagGetSceneName
        If bNeedLooperModes Then DataGlobalTemp(dgAxeFxHelperGetFlags) = DataGlobalTemp(dgAxeFxHelperGetFlags) Or dgAxeFxFlagGetLooperModes
        ' Tempo is requested whenever tempo backtracking is on.
        If (DataGlobalTemp(dgAxeFxFlags) And dgAxeFxFlagTempoBacktrack) <> 0 Then DataGlobalTemp(dgAxeFxHelperGetFlags) = DataGlobalTemp(dgAxeFxHelperGetFlags) Or dgAxeFxFlagGetTempo
    End Sub

    ''' <summary>
    ''' Builds the full RawData image from the current settings and returns the number of bytes
    ''' used. The order matters: StoreHelperSettings makes the Temp copies, LoadMemoryMap fixes the
    ''' section addresses, the messages are written and their 1-based indexes stored into the Temp
    ''' records, and only then are the sections copied in.
    ''' </summary>
    Public Function LoadRawData() As Integer
        StoreHelperSettings()
        DataGlobalTemp(dgVersionMajor) = CByte(My.Application.Info.Version.Major)
        DataGlobalTemp(dgVersionMinor) = CByte(My.Application.Info.Version.Minor)
        DataGlobalTemp(dgRevisionMajor) = CByte(My.Application.Info.Version.Build)
        DataGlobalTemp(dgRevisionMinor) = CByte(My.Application.Info.Version.Revision)
        ' The version is stamped into both copies so the editing data matches what was saved.
        DataGlobal(dgVersionMajor) = DataGlobalTemp(dgVersionMajor)
        DataGlobal(dgVersionMinor) = DataGlobalTemp(dgVersionMinor)
        DataGlobal(dgRevisionMajor) = DataGlobalTemp(dgRevisionMajor)
        DataGlobal(dgRevisionMinor) = DataGlobalTemp(dgRevisionMinor)
        Dim iMemoryUsed, iMsgCount, iTableAddress, iDataAddress As Integer
        ' Zeroing first leaves the gaps between the 128-byte-aligned sections as zeros.
        For i As Integer = 0 To MEMORY_BYTES - 1
            RawData(i) = 0
        Next
        iMemoryUsed = LoadMemoryMap()
        ' Counts the messages again so the table size is known before any data is placed; the
        ' counting order does not affect the total.
        iMsgCount = 0
        If MsgStartupSize > 0 Then iMsgCount += 1
        If MsgPatchDefaultSize > 0 Then iMsgCount += 1
        For iPatch As Byte = 0 To MAX_PATCH
            If MsgPatchCustomSize(iPatch) > 0 Then iMsgCount += 1
        Next
        For iEffect As Byte = 0 To MAX_EFFECT
            For iOnOff As Byte = 0 To 1
                If MsgEffectSize(iOnOff, iEffect) > 0 Then iMsgCount += 1
            Next
        Next
        For iStepper As Byte = 0 To MAX_STEPPER
            If MsgStepDefaultSize(iStepper) > 0 Then iMsgCount += 1
        Next
        For iStep As Byte = 0 To MAX_CUSTOM_STEP
            For iStepper As Byte = 0 To MAX_STEPPER
                If MsgStepCustomSize(iStep, iStepper) > 0 Then iMsgCount += 1
            Next
        Next
        ' The table of 2-byte addresses follows the count word, and the message bodies start right
        ' after the table. Each body is a size byte followed by its data.
        iTableAddress = MemoryMap(mmMessageStart) + 2
        iDataAddress = iTableAddress + iMsgCount * 2
        RawData(MemoryMap(mmMessageStart)) = CByte(iMsgCount And 255)
        RawData(MemoryMap(mmMessageStart) + 1) = CByte(iMsgCount >> 8)
        iMsgCount = 0
        ' The startup message, when present, is always written first. This makes it index 1, which
        ' is where ParseRawData looks for it.
        If MsgStartupSize > 0 Then
            RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
            RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
            iMsgCount += 1
            RawData(iDataAddress) = MsgStartupSize
            For i As Integer = 0 To MsgStartupSize - 1
                RawData(iDataAddress + i + 1) = MsgStartupData(i)
            Next
            iDataAddress += MsgStartupSize + 1
        End If
        ' Absent messages get index 0 in their records, so stale indexes from the editing copy
        ' cannot survive.
        If MsgPatchDefaultSize = 0 Then
            DataPatchTemp(dpDefaultSelectMsgIndex) = 0
            DataPatchTemp(dpDefaultSelectMsgIndex + 1) = 0
        Else
            RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
            RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
            iMsgCount += 1
            RawData(iDataAddress) = MsgPatchDefaultSize
            For i As Integer = 0 To MsgPatchDefaultSize - 1
                RawData(iDataAddress + i + 1) = MsgPatchDefaultData(i)
            Next
            ' Indexes are stored after the increment, so they are 1-based. With a 4-byte startup
            ' message, the default patch message gets index 2, its table entry sits at S+4, and
            ' its size byte at S+6+5 = S+11.
            DataPatchTemp(dpDefaultSelectMsgIndex) = CByte(iMsgCount And 255)
            DataPatchTemp(dpDefaultSelectMsgIndex + 1) = CByte(iMsgCount >> 8)
            iDataAddress += MsgPatchDefaultSize + 1
        End If
        For iPatch As Byte = 0 To MAX_PATCH
            If MsgPatchCustomSize(iPatch) = 0 Then
                DataPatchTemp(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH) = 0
                DataPatchTemp(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH + 1) = 0
            Else
                RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
                RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
                iMsgCount += 1
                RawData(iDataAddress) = MsgPatchCustomSize(iPatch)
                For i As Integer = 0 To MsgPatchCustomSize(iPatch) - 1
                    RawData(iDataAddress + i + 1) = MsgPatchCustomData(iPatch, i)
                Next
                DataPatchTemp(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH) = CByte(iMsgCount And 255)
                DataPatchTemp(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH + 1) = CByte(iMsgCount >> 8)
                iDataAddress += MsgPatchCustomSize(iPatch) + 1
            End If
        Next
        For iEffect As Byte = 0 To MAX_EFFECT
            For iOnOff As Byte = 0 To 1
                If MsgEffectSize(iOnOff, iEffect) = 0 Then
                    ' iOnOff 0 selects the Off index word (offset 29) and 1 the On word (offset
                    ' 27) in effect iEffect's record.
                    DataEffectTemp(CByte(IIf(iOnOff = 0, deFxMsgOffIndex, deFxMsgOnIndex)) + iEffect * BYTES_PER_EFFECT) = 0
                    DataEffectTemp(CByte(IIf(iOnOff = 0, deFxMsgOffIndex, deFxMsgOnIndex)) + iEffect * BYTES_PER_EFFECT + 1) = 0
                Else
                    RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
                    RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
                    iMsgCount += 1
                    RawData(iDataAddress) = MsgEffectSize(iOnOff, iEffect)
                    For i As Integer = 0 To MsgEffectSize(iOnOff, iEffect) - 1
                        RawData(iDataAddress + i + 1) = MsgEffectData(iOnOff, iEffect, i)
                    Next
                    DataEffectTemp(CByte(IIf(iOnOff = 0, deFxMsgOffIndex, deFxMsgOnIndex)) + iEffect * BYTES_PER_EFFECT) = CByte(iMsgCount And 255)
                    DataEffectTemp(CByte(IIf(iOnOff = 0, deFxMsgOffIndex, deFxMsgOnIndex)) + iEffect * BYTES_PER_EFFECT + 1) = CByte(iMsgCount >> 8)
                    iDataAddress += MsgEffectSize(iOnOff, iEffect) + 1
                End If
            Next
        Next
        For iStepper As Byte = 0 To MAX_STEPPER
            If MsgStepDefaultSize(iStepper) = 0 Then
                DataStepperTemp(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER) = 0
                DataStepperTemp(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER + 1) = 0
            Else
                RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
                RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
                iMsgCount += 1
                RawData(iDataAddress) = MsgStepDefaultSize(iStepper)
                For i As Integer = 0 To MsgStepDefaultSize(iStepper) - 1
                    RawData(iDataAddress + i + 1) = MsgStepDefaultData(iStepper, i)
                Next
                DataStepperTemp(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER) = CByte(iMsgCount And 255)
                DataStepperTemp(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER + 1) = CByte(iMsgCount >> 8)
                iDataAddress += MsgStepDefaultSize(iStepper) + 1
            End If
        Next
        ' Steppers are the outer loop here, so a stepper's custom steps are numbered consecutively
        ' in the table.
        For iStepper As Byte = 0 To MAX_STEPPER
            For iStep As Byte = 0 To MAX_CUSTOM_STEP
                If MsgStepCustomSize(iStep, iStepper) = 0 Then
                    DataStepperTemp(dsStepMsgIndex1 + iStepper * BYTES_PER_STEPPER + 2 * iStep) = 0
                    DataStepperTemp(dsStepMsgIndex1 + iStepper * BYTES_PER_STEPPER + 2 * iStep + 1) = 0
                Else
                    RawData(iTableAddress + iMsgCount * 2) = CByte(iDataAddress And 255)
                    RawData(iTableAddress + iMsgCount * 2 + 1) = CByte(iDataAddress >> 8)
                    iMsgCount += 1
                    RawData(iDataAddress) = MsgStepCustomSize(iStep, iStepper)
                    For i As Integer = 0 To MsgStepCustomSize(iStep, iStepper) - 1
                        RawData(iDataAddress + i + 1) = MsgStepCustomData(iStep, iStepper, i)
                    Next
                    DataStepperTemp(dsStepMsgIndex1 + iStepper * BYTES_PER_STEPPER + 2 * iStep) = CByte(iMsgCount And 255)
                    DataStepperTemp(dsStepMsgIndex1 + iStepper * BYTES_PER_STEPPER + 2 * iStep + 1) = CByte(iMsgCount >> 8)
                    iDataAddress += MsgStepCustomSize(iStep, iStepper) + 1
                End If
            Next
        Next
        ' Writes all 18 map entries as little-endian words at 128 to 163, the addresses
        ' ParseRawData reads first.
        For i As Integer = 0 To MAP_MAX
            RawData(MAP_START + i * 2) = CByte(MemoryMap(i) And 255)
            RawData(MAP_START + i * 2 + 1) = CByte(MemoryMap(i) >> 8)
        Next
        DataGlobalTemp(dgSavedModel) = ModelIndexNow
        DataGlobal(dgSavedModel) = DataGlobalTemp(dgSavedModel)
        ' Each copy uses the byte count from the map, so only records in use are written; with
        ' three banks, 52 bank bytes are copied.
        Array.Copy(DataGlobalTemp, 0, RawData, MemoryMap(mmGlobalStart), MemoryMap(mmGlobalBytes))
        Array.Copy(DataFswTemp, 0, RawData, MemoryMap(mmLayoutStart), MemoryMap(mmLayoutBytes))
        Array.Copy(DataBankTemp, 0, RawData, MemoryMap(mmBankStart), MemoryMap(mmBankBytes))
        Array.Copy(DataPatchTemp, 0, RawData, MemoryMap(mmPatchStart), MemoryMap(mmPatchBytes))
        Array.Copy(DataEffectTemp, 0, RawData, MemoryMap(mmEffectStart), MemoryMap(mmEffectBytes))
        Array.Copy(DataStepperTemp, 0, RawData, MemoryMap(mmStepperStart), MemoryMap(mmStepperBytes))
        Array.Copy(DataCtrlTemp, 0, RawData, MemoryMap(mmCtrlStart), MemoryMap(mmCtrlBytes))
        Array.Copy(DataOverrideTemp, 0, RawData, MemoryMap(mmOverrideStart), MemoryMap(mmOverrideBytes))
        Return iMemoryUsed
    End Function

    ''' <summary>
    ''' Rebuilds the editing arrays and message buffers from RawData. It reads the map, copies the
    ''' fixed sections, clamps counts, rebuilds and checks the override area, clears invalid
    ''' actions, pulls each message out by its stored index and clears that index, and finally
    ''' applies upgrade steps chosen by the saved version bytes.
    ''' </summary>
    Public Sub ParseRawData()
        modMessages.ClearMessageSizes()
        ' Map entries are little-endian words at 128 + 2i, matching what LoadRawData writes.
        MemoryMap(mmGlobalStart) = RawData(128) Or RawData(129) * 256
        MemoryMap(mmGlobalBytes) = RawData(130) Or RawData(131) * 256
        MemoryMap(mmLayoutStart) = RawData(132) Or RawData(133) * 256
        MemoryMap(mmLayoutBytes) = RawData(134) Or RawData(135) * 256
        MemoryMap(mmBankStart) = RawData(136) Or RawData(137) * 256
        MemoryMap(mmBankBytes) = RawData(138) Or RawData(139) * 256
        MemoryMap(mmPatchStart) = RawData(140) Or RawData(141) * 256
        MemoryMap(mmPatchBytes) = RawData(142) Or RawData(143) * 256
        MemoryMap(mmEffectStart) = RawData(144) Or RawData(145) * 256
        MemoryMap(mmEffectBytes) = RawData(146) Or RawData(147) * 256
        MemoryMap(mmStepperStart) = RawData(148) Or RawData(149) * 256
        MemoryMap(mmStepperBytes) = RawData(150) Or RawData(151) * 256
        MemoryMap(mmCtrlStart) = RawData(152) Or RawData(153) * 256
        MemoryMap(mmCtrlBytes) = RawData(154) Or RawData(155) * 256
        MemoryMap(mmOverrideStart) = RawData(156) Or RawData(157) * 256
        MemoryMap(mmOverrideBytes) = RawData(158) Or RawData(159) * 256
        MemoryMap(mmMessageStart) = RawData(160) Or RawData(161) * 256
        MemoryMap(mmMessageBytes) = RawData(162) Or RawData(163) * 256
        ' CopyRawSection limits each copy to the destination length and to the end of RawData, so
        ' a damaged map cannot overrun either.
        CopyRawSection(MemoryMap(mmGlobalStart), MemoryMap(mmGlobalBytes), DataGlobal)
        CopyRawSection(MemoryMap(mmLayoutStart), MemoryMap(mmLayoutBytes), DataFsw)
        CopyRawSection(MemoryMap(mmBankStart), MemoryMap(mmBankBytes), DataBank)
        CopyRawSection(MemoryMap(mmPatchStart), MemoryMap(mmPatchBytes), DataPatch)
        CopyRawSection(MemoryMap(mmEffectStart), MemoryMap(mmEffectBytes), DataEffect)
        CopyRawSection(MemoryMap(mmStepperStart), MemoryMap(mmStepperBytes), DataStepper)
        CopyRawSection(MemoryMap(mmCtrlStart), MemoryMap(mmCtrlBytes), DataCtrl)
        ' Counts above the array capacity are cut back, so every later loop over items stays
        ' inside its array.
        If DataBank(dbBankCount) > BANK_COUNT_MAX Then DataBank(dbBankCount) = CByte(BANK_COUNT_MAX)
        If DataEffect(deFxCount) > EFFECT_COUNT_MAX Then DataEffect(deFxCount) = CByte(EFFECT_COUNT_MAX)
        If DataStepper(dsStepCount) > STEPPER_COUNT_MAX Then DataStepper(dsStepCount) = CByte(STEPPER_COUNT_MAX)
        If DataCtrl(dcCtrlCount) > CTRL_COUNT_MAX Then DataCtrl(dcCtrlCount) = CByte(CTRL_COUNT_MAX)
        ' The override area is sized from the map but kept between 1 byte and the space left in
        ' RawData.
        Dim iOvrBytes As Integer = Math.Max(1, Math.Min(MemoryMap(mmOverrideBytes), MEMORY_BYTES - MemoryMap(mmOverrideStart)))
        ReDim DataOverride(iOvrBytes - 1)
        Array.Copy(RawData, MemoryMap(mmOverrideStart), DataOverride, 0, iOvrBytes)
        ' Checks that the group count bytes fit before reading them, then adds 5 bytes per block.
        ' For example, [1, 1, five block bytes] needs 1 + 1 + 5 = 7. If the data does not fit, the
        ' area is reset to one zero byte: no groups.
        Dim iOvrNeeded As Integer = 1 + DataOverride(doOvrGroupCount)
        If Not (iOvrNeeded > DataOverride.Length) Then
            For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
                iOvrNeeded += DataOverride(1 + iGroup) * BYTES_PER_OVERRIDE
            Next
        End If
        If iOvrNeeded > DataOverride.Length Then ReDim DataOverride(0)
        ' The current override group becomes the first one, or -1 when there is none.
        If DataOverride(doOvrGroupCount) > 0 Then
            modFootswitches.OvrIndexNow = 0
        Else
            modFootswitches.OvrIndexNow = -1
        End If

        Dim iAddress As Integer
        Dim bytAction, bytData As Byte
        Dim iMsgIndex, iMsgAddress As Integer
        Dim bHasStartupMsg, bOldVersion As Boolean
        Dim iBlockStart, iBlockAddress As Integer
        Dim bRemoved As Boolean
        Dim bytPatch, bytFirstPatch, bytLastPatch As Byte

        ' Every footswitch of every model and page is checked. An invalid A clears the low action
        ' nibble, and an invalid B clears the high one.
        For iModel As Integer = 0 To TbModel.Max
            Dim model As TbModel = CType(CByte(iModel), TbModel)
            Dim iFswCount As Integer = GetFswCount(model)
            For iPage As Integer = 0 To PAGE_COUNT - 1
                Dim page As Byte = CByte(iPage)
                For iFsw As Integer = 1 To iFswCount
                    Dim fsw As Byte = CByte(iFsw)
                    bytAction = DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutAction)
                    bytData = DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutDataA)
                    If Not ValidFswActionData(CByte(bytAction And 15), bytData) Then
                        DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutAction) = CByte(bytAction And 240)
                    End If
                    ' Bit 7 of data B is treated as the hold flag only for actions above 3. For
                    ' actions 0 to 3 the data can be a patch number up to 249, which needs all
                    ' eight bits.
                    If Not (bytAction >> 4 > 3) Then
                        bytData = DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutDataB)
                    Else
                        bytData = DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutDataB) And dfFswDataMask
                    End If
                    If Not ValidFswActionData(bytAction >> 4, bytData) Then
                        DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutAction) = CByte(DataFsw(GetFswBaseAddress(model, page, fsw) + dfLayoutAction) And 15)
                    End If
                Next
            Next
            ' Pedal assignments are checked the same way, but only for pedals whose global type is
            ' BS2.
            For iPedal As Byte = 0 To MAX_PEDAL
                If DataGlobal(dgPedalTB5Type0 + model * BYTES_PER_GLOBAL_MODEL_PEDAL + iPedal * BYTES_PER_GLOBAL_PEDAL) = PedalTypeEnum.BS2 Then
                    iAddress = GetPedalBaseAddress(model, iPedal)
                    bytAction = DataFsw(iAddress + dfPedalAction0)
                    bytData = DataFsw(iAddress + dfPedalData0a)
                    If Not ValidFswActionData(CByte(bytAction And 15), bytData) Then
                        DataFsw(iAddress + dfPedalAction0) = CByte(bytAction And 240)
                    End If
                    bytData = DataFsw(iAddress + dfPedalData0b)
                    If Not ValidFswActionData(bytAction >> 4, bytData) Then
                        DataFsw(iAddress + dfPedalAction0) = CByte(DataFsw(iAddress + dfPedalAction0) And 15)
                    End If
                End If
            Next
        Next

        ' Validates every override block. A bad model, no A or B flag, a pedal index above
        ' MAX_PEDAL, a footswitch index of 0 or beyond the model's count, or data out of range for
        ' its action marks the affected half for removal.
        If DataOverride(doOvrGroupCount) > 0 Then
            Dim iBlockTotal As Integer = 0
            For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
                iBlockTotal += DataOverride(1 + iGroup)
            Next
            ' Blocks are numbered flat across all groups, from the last back to the first, so a
            ' removal only shifts blocks already checked. iBlockStart stays valid because empty
            ' groups are kept here.
            For iBlock As Integer = iBlockTotal - 1 To 0 Step -1
                iBlockStart = 1 + DataOverride(doOvrGroupCount)
                Dim bValidA As Boolean = True
                Dim bValidB As Boolean = True
                Dim ovrModel As TbModel = CType(DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrModelPage) >> 4, TbModel)
                Dim ovrIndex As Byte = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrFswIndex) And doOvrIndexMask
                Dim ovrAB As Byte = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrFswIndex) And (doOvrFswA Or doOvrFswB)
                bytAction = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrByte0)
                If ovrModel > TbModel.Max Then
                    bValidA = False
                    bValidB = False
                ElseIf ovrAB = 0 Then
                    bValidA = False
                    bValidB = False
                ElseIf (DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrModelPage) And doOvrPedalNib) <> 0 Then
                    If ovrIndex > MAX_PEDAL Then
                        bValidA = False
                        bValidB = False
                    ElseIf DataGlobal(dgPedalTB5Type0 + ovrModel * BYTES_PER_GLOBAL_MODEL_PEDAL + ovrIndex * BYTES_PER_GLOBAL_PEDAL) = PedalTypeEnum.BS2 Then
                        If (ovrAB And doOvrFswA) <> 0 Then
                            bytData = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrByte1)
                            If Not ValidFswActionData(CByte(bytAction And 15), bytData) Then bValidA = False
                        End If
                        If (ovrAB And doOvrFswB) <> 0 Then
                            bytData = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrByte2) And dfFswDataMask
                            If Not ValidFswActionData(bytAction >> 4, bytData) Then bValidB = False
                        End If
                    End If
                Else
                    If ovrIndex = 0 Or ovrIndex > GetFswCount(ovrModel) Then
                        bValidA = False
                        bValidB = False
                    Else
                        If (ovrAB And doOvrFswA) <> 0 Then
                            bytData = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrByte1)
                            If Not ValidFswActionData(CByte(bytAction And 15), bytData) Then bValidA = False
                        End If
                        If (ovrAB And doOvrFswB) <> 0 Then
                            bytData = DataOverride(iBlockStart + iBlock * BYTES_PER_OVERRIDE + doOvrByte2) And dfFswDataMask
                            If Not ValidFswActionData(bytAction >> 4, bytData) Then bValidB = False
                        End If
                    End If
                End If
                bRemoved = False
                ' Removing A may delete the whole block, and then B is skipped because the address
                ' now holds a different block.
                If Not bValidA Then bRemoved = RemoveOverride(OvrGroupIndexFromBlock(iBlock), iBlockStart + iBlock * BYTES_PER_OVERRIDE, True)
                If Not bRemoved And Not bValidB Then RemoveOverride(OvrGroupIndexFromBlock(iBlock), iBlockStart + iBlock * BYTES_PER_OVERRIDE, False)
            Next
        End If

        ' And binds tighter than Or, so this matches minor versions up to 3, or minor 4 with build
        ' letter (build \ 3, as GetVersionDesc shows it) up to 4. That data used byte 44 to mark a
        ' startup message.
        If DataGlobal(dgVersionMinor) <= 3 Or DataGlobal(dgVersionMinor) = 4 And DataGlobal(dgRevisionMajor) \ 3 <= 4 Then
            bHasStartupMsg = DataGlobal(44) <> 0
        Else
            bHasStartupMsg = (DataGlobal(dgGeneralFlags) And dgGeneralHasStartupMsg) <> 0
        End If
        If bHasStartupMsg Then
            ' LoadRawData always writes the startup message first, so it is message 1.
            iMsgIndex = 1
            iMsgAddress = MsgAddressFromIndex(iMsgIndex)
            If iMsgAddress >= 0 Then
                MsgStartupSize = RawData(iMsgAddress)
                For i As Integer = 0 To RawData(iMsgAddress) - 1
                    MsgStartupData(i) = RawData(iMsgAddress + i + 1)
                Next
            End If
        End If
        ' Each message index is read, the message copied into its buffer, and the index cleared,
        ' because LoadRawData assigns fresh indexes on every save.
        iMsgIndex = DataPatch(dpDefaultSelectMsgIndex) Or DataPatch(dpDefaultSelectMsgIndex + 1) * 256
        If iMsgIndex <> 0 Then
            iMsgAddress = MsgAddressFromIndex(iMsgIndex)
            If iMsgAddress >= 0 Then
                MsgPatchDefaultSize = RawData(iMsgAddress)
                For i As Integer = 0 To RawData(iMsgAddress) - 1
                    MsgPatchDefaultData(i) = RawData(iMsgAddress + i + 1)
                Next
            End If
            DataPatch(dpDefaultSelectMsgIndex) = 0
            DataPatch(dpDefaultSelectMsgIndex + 1) = 0
        End If
        ' Only patches inside the bank count load messages, but every slot's index is cleared.
        For iPatch As Integer = 0 To MAX_PATCH
            If iPatch < DataBank(dbBankCount) * PATCHES_PER_BANK Then
                iMsgIndex = DataPatch(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH) Or DataPatch(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH + 1) * 256
                If iMsgIndex <> 0 Then
                    iMsgAddress = MsgAddressFromIndex(iMsgIndex)
                    If iMsgAddress >= 0 Then
                        MsgPatchCustomSize(iPatch) = RawData(iMsgAddress)
                        For i As Integer = 0 To RawData(iMsgAddress) - 1
                            MsgPatchCustomData(iPatch, i) = RawData(iMsgAddress + i + 1)
                        Next
                    End If
                End If
            End If
            DataPatch(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH) = 0
            DataPatch(dpSelectMsgIndex + iPatch * BYTES_PER_PATCH + 1) = 0
        Next
        For iOnOff As Byte = 0 To 1
            For iEffect As Integer = 0 To MAX_EFFECT
                If iEffect < DataEffect(deFxCount) Then
                    If iOnOff = 0 Then
                        iMsgIndex = DataEffect(deFxMsgOffIndex + iEffect * BYTES_PER_EFFECT) Or DataEffect(deFxMsgOffIndex + iEffect * BYTES_PER_EFFECT + 1) * 256
                    Else
                        iMsgIndex = DataEffect(deFxMsgOnIndex + iEffect * BYTES_PER_EFFECT) Or DataEffect(deFxMsgOnIndex + iEffect * BYTES_PER_EFFECT + 1) * 256
                    End If
                    If iMsgIndex <> 0 Then
                        iMsgAddress = MsgAddressFromIndex(iMsgIndex)
                        If iMsgAddress >= 0 Then
                            MsgEffectSize(iOnOff, iEffect) = RawData(iMsgAddress)
                            For i As Integer = 0 To RawData(iMsgAddress) - 1
                                MsgEffectData(iOnOff, iEffect, i) = RawData(iMsgAddress + i + 1)
                            Next
                        End If
                    End If
                End If
                If iOnOff = 0 Then
                    DataEffect(deFxMsgOffIndex + iEffect * BYTES_PER_EFFECT) = 0
                    DataEffect(deFxMsgOffIndex + iEffect * BYTES_PER_EFFECT + 1) = 0
                Else
                    DataEffect(deFxMsgOnIndex + iEffect * BYTES_PER_EFFECT) = 0
                    DataEffect(deFxMsgOnIndex + iEffect * BYTES_PER_EFFECT + 1) = 0
                End If
            Next
        Next
        For iStepper As Integer = 0 To MAX_STEPPER
            If iStepper < DataStepper(dsStepCount) Then
                iMsgIndex = DataStepper(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER) Or DataStepper(dsStepMsgIndexCC + iStepper * BYTES_PER_STEPPER + 1) * 256
                If iMsgIndex <> 0 Then
                    iMsgAddress = MsgAddressFromIndex(iMsgIndex)
                    If iMsgAddress >= 0 Then
                        MsgStepDefaultSize(iStepper) = RawData(iMsgAddress)
                        For i As Integer = 0 To RawData(iMsgAddress) - 1
                            MsgStepDefaultData(iStepper, i) = RawData(iMsgAddress + i + 1)
                        Next
                    End If
                End If
            End If
            DataStepper(dpSelectMsgIndex + iStepper * BYTES_PER_STEPPER) = 0
            DataStepper(dpSelectMsgIndex + iStepper * BYTES_PER_STEPPER + 1) = 0
        Next
        For iStepper As Integer = 0 To MAX_STEPPER
            For iStep As Integer = 0 To MAX_CUSTOM_STEP
                If iStepper < DataStepper(dsStepCount) Then
                    iMsgIndex = DataStepper(dsStepMsgIndex1 + iStep * 2 + iStepper * BYTES_PER_STEPPER) Or DataStepper(dsStepMsgIndex1 + iStep * 2 + iStepper * BYTES_PER_STEPPER + 1) * 256
                    If iMsgIndex <> 0 Then
                        iMsgAddress = MsgAddressFromIndex(iMsgIndex)
                        If iMsgAddress >= 0 Then
                            MsgStepCustomSize(iStep, iStepper) = RawData(iMsgAddress)
                            For i As Integer = 0 To RawData(iMsgAddress) - 1
                                MsgStepCustomData(iStep, iStepper, i) = RawData(iMsgAddress + i + 1)
                            Next
                        End If
                    End If
                End If
                DataStepper(dsStepMsgIndex1 + iStep * 2 + iStepper * BYTES_PER_STEPPER) = 0
                DataStepper(dsStepMsgIndex1 + iStep * 2 + iStepper * BYTES_PER_STEPPER + 1) = 0
            Next
        Next

        ' Data with build 0, or build 1 with revision below 2, gets LEDs 16 to 25 set to green;
        ' these are bytes 125 to 134, the end of the global block.
        bOldVersion = False
        If DataGlobal(dgRevisionMajor) < 1 Then
            bOldVersion = True
        ElseIf DataGlobal(dgRevisionMajor) = 1 And DataGlobal(dgRevisionMinor) < 2 Then
            bOldVersion = True
        End If
        If bOldVersion Then
            For iLed As Byte = 16 To 25
                DataGlobal(iLed - 1 + dgLedColourGroup1) = LedColour.Green
            Next
        End If

        For iModel As Byte = 0 To TbModel.Max
            For iPedal As Byte = 0 To MAX_PEDAL
                iAddress = dgPedalTB5Pad0 + iPedal * BYTES_PER_GLOBAL_PEDAL + iModel * BYTES_PER_GLOBAL_MODEL_PEDAL
                ' Each nibble of a pedal's second global byte gets a floor of 1. For example, 0x30
                ' becomes 0x31 and 0x00 becomes 0x11.
                If (DataGlobal(iAddress) And 15) = 0 Then DataGlobal(iAddress) = CByte(DataGlobal(iAddress) And 240 Or 1)
                If DataGlobal(iAddress) >> 4 = 0 Then DataGlobal(iAddress) = CByte(DataGlobal(iAddress) And 15 Or 16)
            Next
        Next

        ' Clears bit 7 of effect 0's flags only; the address has no per-effect offset.
        If DataEffect(deFxCount) > 0 Then DataEffect(deFxFlags) = DataEffect(deFxFlags) And Not Bit7

        ' Footswitch blocks are walked in reverse within each group. A B-only block whose
        ' footswitch has no default A action is deleted, and a block with both halves whose A
        ' action nibble is 0 has its B half removed through RemoveOverride.
        For iGroup As Integer = DataOverride(doOvrGroupCount) - 1 To 0 Step -1
            iBlockStart = modFootswitches.GetOvrBlockStartAddress(CByte(iGroup))
            For iBlock As Integer = DataOverride(1 + iGroup) - 1 To 0 Step -1
                iBlockAddress = iBlockStart + iBlock * BYTES_PER_OVERRIDE
                If (DataOverride(doOvrModelPage + iBlockAddress) And 15) < 8 Then
                    Select Case DataOverride(doOvrFswIndex + iBlockAddress) And (doOvrFswA Or doOvrFswB)
                        Case doOvrFswB
                            Dim ovrFsw As Byte = DataOverride(doOvrFswIndex + iBlockAddress) And doOvrIndexMask
                            Dim ovrModel As Byte = DataOverride(doOvrModelPage + iBlockAddress) >> 4
                            Dim ovrPage As Byte = DataOverride(doOvrModelPage + iBlockAddress) And doOvrPageMask
                            If GetFswDefaultAction(CType(ovrModel, TbModel), ovrPage, ovrFsw, True) = FswAction.None Then bRemoved = RemoveOverride(CByte(iGroup), iBlockAddress, False)
                        Case doOvrFswA Or doOvrFswB
                            If (DataOverride(iBlockAddress + doOvrByte0) And 15) = 0 Then bRemoved = RemoveOverride(CByte(iGroup), iBlockAddress, False)
                    End Select
                End If
            Next
        Next

        ' Data older than minor 2 gets fallbacks added to the display choices: bank name on top,
        ' patch name below.
        If DataGlobal(dgVersionMinor) < 2 Then
            DataGlobal(dgLcdTop) = CByte(DataGlobal(dgLcdTop) And 15 Or DisplayLcd0.FallbackBankName)
            DataGlobal(dgLcdBottom) = CByte(DataGlobal(dgLcdBottom) And 15 Or DisplayLcd1.FallbackPatchName)
        End If

        ' Global byte 42 holds a first patch in its low nibble and a last patch in its high
        ' nibble. Unless first is below last, the range becomes 0 to 9.
        bytFirstPatch = CByte(DataGlobal(42) And 15)
        bytLastPatch = DataGlobal(42) >> 4
        If Not (bytFirstPatch < bytLastPatch) Then
            bytFirstPatch = 0
            bytLastPatch = 9
        End If
        If DataGlobal(dgVersionMinor) < 3 Then
            For iPatch As Integer = 0 To DataBank(dbBankCount) * PATCHES_PER_BANK - 1
                DataPatch(dpPatchReselectEffect + iPatch * BYTES_PER_PATCH) = 255
                If DataPatch(dpPatchReselectCode + iPatch * BYTES_PER_PATCH) = SettingCode.PatchEffect Then DataPatch(dpPatchReselectCode + iPatch * BYTES_PER_PATCH) = SettingCode.None
                ' A patch's position within its bank decides the up/down flag. With byte 42 =
                ' 0x72, slots 2 to 7 of every bank get the flag.
                bytPatch = CByte(iPatch Mod PATCHES_PER_BANK)
                If bytPatch >= bytFirstPatch And bytPatch <= bytLastPatch Then
                    DataPatch(dpPatchFlags + iPatch * BYTES_PER_PATCH) = DataPatch(dpPatchFlags + iPatch * BYTES_PER_PATCH) Or dpPatchUpDown
                Else
                    DataPatch(dpPatchFlags + iPatch * BYTES_PER_PATCH) = DataPatch(dpPatchFlags + iPatch * BYTES_PER_PATCH) And Not dpPatchUpDown
                End If
            Next
            ' For minor below 3, a set custom backtrack flag on an effect is cleared; otherwise
            ' its second effect index becomes 255.
            For iEffect As Integer = 0 To DataEffect(deFxCount) - 1
                If (DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) And deFxFlagCustomBacktrack_TSM) <> 0 Then
                    DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) = DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) And Not deFxFlagCustomBacktrack_TSM
                Else
                    DataEffect(deFxEffectIndex2_MS + iEffect * BYTES_PER_EFFECT) = 255
                End If
            Next
        End If
        If DataGlobal(dgVersionMinor) < 3 Or DataGlobal(dgVersionMinor) = 3 And DataGlobal(dgRevisionMajor) \ 3 < 3 Then
            SetDefaultBacktracking()
            ' After backtracking is reset, an effect that a controller switches automatically
            ' loses its pedal A/B setting.
            For iEffect As Integer = 0 To DataEffect(deFxCount) - 1
                If DataEffect(deFxPedalAB_TS + iEffect * BYTES_PER_EFFECT) <> 0 Then
                    For iCtrl As Integer = 0 To DataCtrl(dcCtrlCount) - 1
                        If DataCtrl(dcAutoEffectIndex + iCtrl * BYTES_PER_CTRL) = iEffect Then
                            DataEffect(deFxPedalAB_TS + iEffect * BYTES_PER_EFFECT) = 0
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        ' Strips the helper high nibble that StoreHelperSettings added to the saved copies,
        ' leaving only the user's choice.
        For iEffect As Integer = 0 To DataEffect(deFxCount) - 1
            DataEffect(deFxAxeFxAfterPc + iEffect * BYTES_PER_EFFECT) = CByte(DataEffect(deFxAxeFxAfterPc + iEffect * BYTES_PER_EFFECT) And 15)
        Next
        For iStepper As Integer = 0 To DataStepper(dsStepCount) - 1
            DataStepper(dsStepAxeFxAfterPc + iStepper * BYTES_PER_STEPPER) = CByte(DataStepper(dsStepAxeFxAfterPc + iStepper * BYTES_PER_STEPPER) And 15)
        Next
        If DataGlobal(dgVersionMinor) < 3 Or DataGlobal(dgVersionMinor) = 3 And DataGlobal(dgRevisionMajor) \ 3 <= 5 Then
            DataGlobal(dgAxeFxFlags) = DataGlobal(dgAxeFxFlags) And Not dgAxeFxEffectOffMask
            DataGlobal(dgGeneralFlags) = DataGlobal(dgGeneralFlags) Or dgGeneralFlashHoldLEDs
        End If
        If DataGlobal(dgVersionMinor) < 3 Or DataGlobal(dgVersionMinor) = 3 And DataGlobal(dgRevisionMajor) \ 3 <= 6 Then
            If DataGlobal(dgFswHoldTime) < MIN_HOLD Or DataGlobal(dgFswHoldTime) > MAX_HOLD Then DataGlobal(dgFswHoldTime) = DEF_HOLD
        End If
        If DataGlobal(dgVersionMinor) <= 3 Or DataGlobal(dgVersionMinor) = 4 And DataGlobal(dgRevisionMajor) \ 3 <= 4 Then
            ' SetDataBit acts only while bSetData is True; byte 44 is then cleared either way, and
            ' auto sync is switched on.
            SetDataBit(SettingsType.Globals, dgGeneralFlags, dgGeneralHasStartupMsg, DataGlobal(44) <> 0)
            DataGlobal(44) = 0
            SetDataBit(SettingsType.Globals, dgAxeFxFlags, dgAxeFxFlagAutoSync, True)
        End If
    End Sub

    ''' <summary>
    ''' Copies up to iBytes from RawData at iStart, cut to the destination length and to the end of
    ''' RawData. A count of zero or less copies nothing.
    ''' </summary>
    Private Sub CopyRawSection(iStart As Integer, iBytes As Integer, bytDest() As Byte)
        Dim iCount As Integer = Math.Min(Math.Min(iBytes, bytDest.Length), MEMORY_BYTES - iStart)
        If iCount > 0 Then Array.Copy(RawData, iStart, bytDest, 0, iCount)
    End Sub

    ''' <summary>
    ''' Turns a 1-based message index into the address of the message's size byte, via the table
    ''' after the 2-byte count. It returns -1 for an index below 1, a table entry past memory, or a
    ''' message whose end would pass memory.
    ''' </summary>
    Private Function MsgAddressFromIndex(iMsgIndex As Integer) As Integer
        If iMsgIndex < 1 Then Return -1
        Dim iTableAddress As Integer = MemoryMap(mmMessageStart) + 2 + (iMsgIndex - 1) * 2
        If iTableAddress + 1 >= MEMORY_BYTES Then Return -1
        Dim iMsgAddress As Integer = RawData(iTableAddress) Or RawData(iTableAddress + 1) * 256
        If iMsgAddress + RawData(iMsgAddress) >= MEMORY_BYTES Then Return -1
        Return iMsgAddress
    End Function

    ''' <summary>
    ''' Makes each item's custom backtrack flag equal to whether it sends something with a program
    ''' change. Effects follow their send-after-PC flag, steppers their message or CC start-with-PC
    ''' flag, controllers either send-with-PC flag, and relays their default-on bits.
    ''' </summary>
    Friend Sub SetDefaultBacktracking()
        For iEffect As Integer = 0 To DataEffect(deFxCount) - 1
            If (DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) And deFxFlagSendAfterPC_TSM) <> 0 Then
                DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) = DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) Or deFxFlagCustomBacktrack_TSM
            Else
                DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) = DataEffect(deFxFlags + iEffect * BYTES_PER_EFFECT) And Not deFxFlagCustomBacktrack_TSM
            End If
        Next
        For iStepper As Integer = 0 To DataStepper(dsStepCount) - 1
            If (DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) And dsStepFlagIsMsg) <> 0 Then
                If (DataStepper(dsStepFlagsMsg + iStepper * BYTES_PER_STEPPER) And dsStepFlagMsgSendStartWithPC) <> 0 Then
                    DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) = DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) Or dsStepFlagCustomBacktrack
                Else
                    DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) = DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) And Not dsStepFlagCustomBacktrack
                End If
            Else
                If (DataStepper(dsStepFlagsCC + iStepper * BYTES_PER_STEPPER) And dsStepFlagCCSendStartWithPC) <> 0 Then
                    DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) = DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) Or dsStepFlagCustomBacktrack
                Else
                    DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) = DataStepper(dsStepFlagsAll + iStepper * BYTES_PER_STEPPER) And Not dsStepFlagCustomBacktrack
                End If
            End If
        Next
        For iCtrl As Integer = 0 To DataCtrl(dcCtrlCount) - 1
            If (DataCtrl(dcCtrlFlags + iCtrl * BYTES_PER_CTRL) And (dcCtrlFlagSendResetWithPc Or dcCtrlFlagSendCurrentWithPc)) <> 0 Then
                DataCtrl(dcCtrlFlags + iCtrl * BYTES_PER_CTRL) = DataCtrl(dcCtrlFlags + iCtrl * BYTES_PER_CTRL) Or dcCtrlFlagCustomBacktrack
            Else
                DataCtrl(dcCtrlFlags + iCtrl * BYTES_PER_CTRL) = DataCtrl(dcCtrlFlags + iCtrl * BYTES_PER_CTRL) And Not dcCtrlFlagCustomBacktrack
            End If
        Next
        ' Relay r maps bit 4 + r of dgDefaultRelays to Bit4 << r of the backtrack flags. For
        ' example, relay 2 moves bit 6 into the Relay3 flag.
        For iRelay As Integer = 0 To MAX_RELAY
            If ((DataGlobal(dgDefaultRelays) >> (4 + iRelay)) And 1) <> 0 Then
                DataGlobal(dgBacktrackFlags) = DataGlobal(dgBacktrackFlags) Or (dgBacktrackRelay1Flag << iRelay)
            Else
                DataGlobal(dgBacktrackFlags) = DataGlobal(dgBacktrackFlags) And Not (dgBacktrackRelay1Flag << iRelay)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the override byte at ind. Past the end it calls Debugger.Break and returns 0, which
    ''' LoadMemoryMap then counts as an empty group.
    ''' </summary>
    Public Function GetDataOverride(ind As Integer) As Byte
        If Not (ind > UBound(DataOverride)) Then
            Return DataOverride(ind)
        Else
            Debugger.Break()
            Return 0
        End If
    End Function

    ''' <summary>
    ''' An address of -1 means no block and is ignored. When bRemoveEmptyGroup is set and the
    ''' group's count reaches 0, the whole group is deleted as well.
    ''' </summary>
    Public Sub DeleteOverrideBlock(OvrGroupInd As Byte, iOvrBlockAddress As Integer, bRemoveEmptyGroup As Boolean)
        If iOvrBlockAddress <> -1 Then
            RemoveOvrBlock(OvrGroupInd, iOvrBlockAddress)
            If bRemoveEmptyGroup And DataOverride(1 + OvrGroupInd) = 0 Then DeleteOverrideGroup(OvrGroupInd, False)
        End If
    End Sub

    ''' <summary>
    ''' Lowers the group's block count and slides every byte after the block down by 5, then shrinks
    ''' the array by 5 when it is long enough.
    ''' </summary>
    Private Sub RemoveOvrBlock(OvrGroupInd As Byte, iOvrBlockAddress As Integer)
        If DataOverride(1 + OvrGroupInd) > 0 Then
            SetData(SettingsType.Override, 1 + OvrGroupInd, CByte(DataOverride(1 + OvrGroupInd) - 1))
        End If
        For i As Integer = iOvrBlockAddress + BYTES_PER_OVERRIDE To UBound(DataOverride)
            SetData(SettingsType.Override, i - BYTES_PER_OVERRIDE, DataOverride(i))
        Next
        If Not (UBound(DataOverride) < BYTES_PER_OVERRIDE) Then ReDim Preserve DataOverride(UBound(DataOverride) - BYTES_PER_OVERRIDE)
    End Sub

    ''' <summary>
    ''' Deletes one override group and all its blocks, renumbers the patches that reference groups,
    ''' and returns False only when the user cancels the prompt.
    ''' </summary>
    Public Function DeleteOverrideGroup(OvrGroupIndex As Byte, bPrompt As Boolean) As Boolean
        Dim iBlockCount As Integer = DataOverride(1 + OvrGroupIndex)
        Dim bytGroup As Byte
        Dim iAddress As Integer
        ' The prompt reports how many patches use the group and how many blocks it holds.
        If bPrompt Then
            Dim bytPatchCount As Byte = 0
            For iPatch As Integer = 0 To DataBank(dbBankCount) * PATCHES_PER_BANK - 1
                If DataPatch(dpOverrideIndex + iPatch * BYTES_PER_PATCH) = OvrGroupIndex Then bytPatchCount = CByte(bytPatchCount + 1)
            Next
            If Not (modMsgBox.MsgBoxOkCancel("Remove this override group?" & vbLf & vbLf & "This override is for " & modUtility.Plural(bytPatchCount, "patch", "es" & vbLf) & " and contains " & modUtility.Plural(iBlockCount, "footswitch/pedal override", "s") & ".", "", Nothing) = DialogResult.OK) Then Return False
        End If
        Dim bytLastPatch As Byte = CByte(DataBank(dbBankCount) * PATCHES_PER_BANK - 1)
        ' Patches using this group lose their override (255), and those pointing at a later group
        ' move down one because group numbers close up.
        For iPatch As Byte = 0 To bytLastPatch
            iAddress = dpOverrideIndex + iPatch * BYTES_PER_PATCH
            bytGroup = DataPatch(iAddress)
            If bytGroup = OvrGroupIndex Then
                SetData(SettingsType.Patches, iAddress, 255)
            ElseIf bytGroup <> 255 Then
                If bytGroup > OvrGroupIndex Then SetData(SettingsType.Patches, iAddress, CByte(bytGroup - 1))
            End If
        Next
        ' The group's first block is found while the count bytes still stand where it counts them.
        Dim iBlockStart As Integer = modFootswitches.GetOvrBlockStartAddress(OvrGroupIndex)
        If DataOverride(doOvrGroupCount) > 0 Then SetData(SettingsType.Override, doOvrGroupCount, CByte(DataOverride(doOvrGroupCount) - 1))
        ' With the last group gone, shrinking to one byte keeps only the zero group count and
        ' drops every block at once.
        If DataOverride(doOvrGroupCount) = 0 Then
            ReDim Preserve DataOverride(0)
        Else
            ' Each RemoveOvrBlock shifts the next block into iBlockStart, so removing at the same
            ' address iBlockCount times clears the group.
            For i As Integer = 0 To iBlockCount - 1
                RemoveOvrBlock(OvrGroupIndex, iBlockStart)
            Next
            ' Drops the group's count byte by shifting every later byte down one; the other
            ' groups' counts and all blocks move one address lower with it.
            For i As Integer = 1 + OvrGroupIndex To UBound(DataOverride) - 1
                SetData(SettingsType.Override, i, DataOverride(i + 1))
            Next
            If Not (UBound(DataOverride) < 1) Then ReDim Preserve DataOverride(UBound(DataOverride) - 1)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Appends a block to group OvrIndexNow for the current model, filling only the A or the B
    ''' half; the other half gets action nibble 0 and data 255. It relies on bSetData being True,
    ''' because the count and block bytes all go through SetData.
    ''' </summary>
    Public Sub CreateOverride(PageIndex As Byte, FswPedIndex As Byte, ActionCode As Byte, OvrData As Byte, bIsPedA As Boolean)
        SetData(SettingsType.Override, 1 + modFootswitches.OvrIndexNow, CByte(DataOverride(1 + modFootswitches.OvrIndexNow) + 1))
        ReDim Preserve DataOverride(UBound(DataOverride) + BYTES_PER_OVERRIDE)
        ' Ends one past the new block's slot. For one group that had no blocks, the count becomes
        ' 1, the array grows to 7 bytes, and iAddress = 1 + 1 + 5 = 7, so nothing shifts and the
        ' block lands at 2.
        Dim iAddress As Integer = 1 + DataOverride(doOvrGroupCount)
        For iGroup As Integer = 0 To modFootswitches.OvrIndexNow
            iAddress += DataOverride(iGroup + 1) * BYTES_PER_OVERRIDE
        Next
        ' Later groups' blocks move up 5 bytes, from the top down so no byte is overwritten before
        ' it is moved.
        For i As Integer = UBound(DataOverride) To iAddress Step -1
            SetData(SettingsType.Override, i, DataOverride(i - BYTES_PER_OVERRIDE))
        Next
        iAddress -= BYTES_PER_OVERRIDE
        ' TB-12 page 3 gives 0x43. The pedal bit (bit 3) can come only from PageIndex.
        SetData(SettingsType.Override, doOvrModelPage + iAddress, (ModelIndexNow << 4) Or PageIndex)
        SetData(SettingsType.Override, doOvrFswIndex + iAddress, FswPedIndex Or CByte(IIf(bIsPedA, doOvrFswA, doOvrFswB)))
        ' The action goes in the low nibble for A and the high nibble for B; Effect (6) as B gives
        ' 0x60.
        SetData(SettingsType.Override, doOvrByte0 + iAddress, ActionCode << CByte(IIf(bIsPedA, 0, 4)))
        SetData(SettingsType.Override, doOvrByte1 + iAddress, CByte(IIf(bIsPedA, OvrData, SettingCode.None)))
        SetData(SettingsType.Override, doOvrByte2 + iAddress, CByte(IIf(bIsPedA, SettingCode.None, OvrData)))
    End Sub

    ''' <summary>
    ''' Removes override halves whose action and data both fall in the given ranges. Data above the
    ''' range is lowered by one, unless bDecrementHigherIndexes is False, so references stay correct
    ''' after an item is deleted. Example: deleting effect 5 (data 5 to 5) removes halves pointing at
    ''' 5 and turns 7 into 6. RemoveAB picks the halves: 64 for A, 128 for B, 192 (the default) for
    ''' both.
    ''' </summary>
    Public Sub RemoveMatchingRangeOverride(OvrActionMin As FswAction, OvrActionMax As FswAction, OvrDataMin As Byte, OvrDataMax As Byte, bUseDataMask As Boolean, Optional RemoveAB As Byte = 192, Optional bDecrementHigherIndexes As Boolean = True)
        ' Groups and blocks are walked from last to first, so deleting a block never moves one
        ' still to be visited.
        Dim iBlockStart, iAddress As Integer
        Dim bRemoved, bNoHold As Boolean
        Dim bytValue As Byte
        ' With bUseDataMask set, the hold bit is removed from both limits before comparison.
        Dim bytMin As Byte = CByte(IIf(bUseDataMask, OvrDataMin And dfFswDataMask, OvrDataMin))
        Dim bytMax As Byte = CByte(IIf(bUseDataMask, OvrDataMax And dfFswDataMask, OvrDataMax))
        For iGroup As Integer = DataOverride(doOvrGroupCount) - 1 To 0 Step -1
            iBlockStart = modFootswitches.GetOvrBlockStartAddress(CByte(iGroup))
            For iBlock As Integer = DataOverride(1 + iGroup) - 1 To 0 Step -1
                iAddress = iBlockStart + iBlock * BYTES_PER_OVERRIDE
                bRemoved = False
                If (RemoveAB And doOvrFswA) <> 0 Then
                    If (DataOverride(iAddress + doOvrFswIndex) And doOvrFswA) <> 0 Then
                        bytValue = CByte(DataOverride(iAddress + doOvrByte0) And 15)
                        If bytValue >= OvrActionMin And bytValue <= OvrActionMax Then
                            bytValue = DataOverride(doOvrByte1 + iAddress)
                            If bytValue >= bytMin And bytValue <= bytMax Then
                                ' RemoveOverride returns True only when the whole block went, and
                                ' then B is not looked at.
                                bRemoved = RemoveOverride(CByte(iGroup), iAddress, True)
                            ElseIf bytValue > bytMax And bDecrementHigherIndexes Then
                                SetData(SettingsType.Override, iAddress + doOvrByte1, CByte(bytValue - 1))
                            End If
                        End If
                    End If
                End If
                If Not bRemoved And (RemoveAB And doOvrFswB) <> 0 Then
                    If (DataOverride(doOvrFswIndex + iAddress) And doOvrFswB) <> 0 Then
                        bytValue = DataOverride(iAddress + doOvrByte0) >> 4
                        ' Actions 0 to 4 have no hold bit. The hold bit is masked off before the
                        ' range test and, for actions above 4, put back on a lowered value.
                        bNoHold = bytValue <= 4
                        If bytValue >= OvrActionMin And bytValue <= OvrActionMax Then
                            bytValue = DataOverride(doOvrByte2 + iAddress) And dfFswDataMask
                            If Not bNoHold Then bytValue = bytValue And dfFswDataMask
                            If bytValue >= bytMin And bytValue <= bytMax Then
                                RemoveOverride(CByte(iGroup), iAddress, False)
                            ElseIf bytValue > bytMax And bDecrementHigherIndexes Then
                                bytValue = CByte(bytValue - 1)
                                If Not bNoHold Then bytValue = bytValue Or DataOverride(doOvrByte2 + iAddress) And dfFswAndHold2
                                SetData(SettingsType.Override, iAddress + doOvrByte2, bytValue)
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Removes half A or half B of the block at iOvrBaseAddress. When the other half exists, only
    ''' this half's flag, action nibble and data are cleared; otherwise the block is deleted. It
    ''' returns True only when the block was deleted, and False for group 255.
    ''' </summary>
    Public Function RemoveOverride(OvrGroupIndex As Byte, iOvrBaseAddress As Integer, bIsOvrA As Boolean) As Boolean
        Dim bRemoved As Boolean = False
        If OvrGroupIndex = 255 Then
            Return False
        Else
            If bIsOvrA Then
                If (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrFswA) <> 0 Then
                    If (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrFswB) <> 0 Then
                        Dim bIsFsw As Boolean = (DataOverride(doOvrModelPage + iOvrBaseAddress) And 15) < 8
                        Dim bytFsw As Byte = DataOverride(doOvrFswIndex + iOvrBaseAddress) And doOvrIndexMask
                        Dim model As TbModel = CType(DataOverride(doOvrModelPage + iOvrBaseAddress) >> 4, TbModel)
                        Dim bytPage As Byte = DataOverride(doOvrModelPage + iOvrBaseAddress) And doOvrPageMask
                        ' A footswitch block left holding only B is deleted when the footswitch
                        ' has no default A action, the same rule ParseRawData applies on load.
                        If bIsFsw And GetFswDefaultAction(model, bytPage, bytFsw, True) = FswAction.None Then
                            DeleteOverrideBlock(OvrGroupIndex, iOvrBaseAddress, False)
                            bRemoved = True
                        Else
                            ' Keeps B: the index keeps bit 7 only, the A nibble goes to 0, and
                            ' data A to 255.
                            SetData(SettingsType.Override, iOvrBaseAddress + doOvrFswIndex, (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrIndexMask) Or doOvrFswB)
                            SetData(SettingsType.Override, iOvrBaseAddress + doOvrByte0, CByte(DataOverride(iOvrBaseAddress + doOvrByte0) And 240))
                            SetData(SettingsType.Override, iOvrBaseAddress + doOvrByte1, 255)
                            bRemoved = False
                        End If
                    Else
                        DeleteOverrideBlock(OvrGroupIndex, iOvrBaseAddress, False)
                        bRemoved = True
                    End If
                End If
            ElseIf (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrFswB) <> 0 Then
                If (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrFswA) <> 0 Then
                    ' Keeps A: the index keeps bit 6 only, the B nibble goes to 0, and data B to
                    ' 255.
                    SetData(SettingsType.Override, iOvrBaseAddress + doOvrFswIndex, (DataOverride(iOvrBaseAddress + doOvrFswIndex) And doOvrIndexMask) Or doOvrFswA)
                    SetData(SettingsType.Override, iOvrBaseAddress + doOvrByte0, CByte(DataOverride(iOvrBaseAddress + doOvrByte0) And 15))
                    SetData(SettingsType.Override, iOvrBaseAddress + doOvrByte2, 255)
                    bRemoved = False
                Else
                    DeleteOverrideBlock(OvrGroupIndex, iOvrBaseAddress, False)
                    bRemoved = True
                End If
            End If
            Return bRemoved
        End If
    End Function

    ''' <summary>
    ''' Finds which group holds the n-th block counted across all groups. With counts [2, 3], blocks
    ''' 0 and 1 are group 0, blocks 2 to 4 group 1, and block 5 or beyond gives 255.
    ''' </summary>
    Private Function OvrGroupIndexFromBlock(BlockInd As Integer) As Byte
        Dim iBlockTotal As Integer = 0
        For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
            iBlockTotal += DataOverride(1 + iGroup)
            If iBlockTotal > BlockInd Then Return CByte(iGroup)
        Next
        Return 255
    End Function

    ''' <summary>
    ''' After banks are moved, each bank's index byte still holds its old position. This builds an
    ''' old-to-new bankMap and rewrites every bank or patch reference to match: patch reselect
    ''' codes, page default banks, footswitch and override data, and bank bytes in messages. It then
    ''' resets the index bytes and renames default-named banks and patches.
    ''' </summary>
    Public Sub ReorderBankIndexes(bDelete As Boolean)
        Dim bytBankCount As Byte = DataBank(dbBankCount)
        Dim bReorder As Boolean = False
        Dim bytBank, bytNewBank As Byte
        Dim iAddress As Integer
        Dim bytData As Byte
        Dim bytAction As Byte
        ' When every bank's index byte already equals its position, nothing has moved and the
        ' method returns early.
        For i As Integer = 0 To bytBankCount - 1
            If DataBank(dbBankIndex + i * BYTES_PER_BANK) <> i Then
                bReorder = True
                Exit For
            End If
        Next
        If Not bReorder Then Exit Sub
        If bDelete Then modWarnings.WarnReorderBanks()
        ' Old positions that no bank now has map to 255. For example, with index bytes [2, 0, 1],
        ' bankMap(2) = 0, bankMap(0) = 1 and bankMap(1) = 2.
        Dim bankMap(MAX_BANK) As Byte
        For i As Byte = 0 To MAX_BANK
            bankMap(i) = 255
        Next
        For i As Integer = 0 To bytBankCount - 1
            bankMap(DataBank(dbBankIndex + i * BYTES_PER_BANK)) = CByte(i)
        Next
        ' Patch numbers keep their slot and take the new bank. With bankMap(2) = 0, reselect 23
        ' becomes 3; codes above 249 are left alone.
        For iPatch As Integer = 0 To bytBankCount * PATCHES_PER_BANK - 1
            Dim bytReselect As Byte = DataPatch(dpPatchReselectCode + iPatch * BYTES_PER_PATCH)
            If Not (bytReselect > MAX_PATCH) Then
                bytNewBank = bankMap(bytReselect \ PATCHES_PER_BANK)
                If bytNewBank < bytBankCount Then
                    SetData(SettingsType.Patches, dpPatchReselectCode + iPatch * BYTES_PER_PATCH, bytNewBank * PATCHES_PER_BANK + bytReselect Mod PATCHES_PER_BANK)
                Else
                    SetData(SettingsType.Patches, dpPatchReselectCode + iPatch * BYTES_PER_PATCH, 255)
                End If
            End If
        Next
        For iModel As Byte = 0 To TbModel.Max
            For iPage As Byte = 0 To PAGE_COUNT - 1
                ' Page default banks of 255 stay 255, and banks that no longer map become 255.
                iAddress = dfPageBankTB5 + iPage + iModel * BYTES_PER_PAGEBANK
                bytBank = DataFsw(iAddress)
                If bytBank <> 255 Then
                    bytNewBank = bankMap(bytBank)
                    If bytNewBank < bytBankCount Then
                        SetData(SettingsType.Footswitches, iAddress, bytNewBank)
                    Else
                        SetData(SettingsType.Footswitches, iAddress, 255)
                    End If
                End If
            Next
        Next
        For iModel As Byte = 0 To TbModel.Max
            Dim model As TbModel = CType(iModel, TbModel)
            For iPage As Byte = 0 To PAGE_COUNT - 1
                Dim bytFswCount As Byte = GetFswCount(model)
                For iFsw As Byte = 1 To bytFswCount
                    iAddress = GetFswBaseAddress(model, iPage, iFsw)
                    ' Only bank numbers 0 to 24 are remapped. The BankFunction codes 25 to 29 pass
                    ' through unchanged, and B keeps its hold bit.
                    If GetFswDefaultAction(model, iPage, iFsw, True) = FswAction.BankFunction Then
                        bytBank = GetFswDefaultData(model, iPage, iFsw, True)
                        If Not (bytBank > MAX_BANK) Then SetData(SettingsType.Footswitches, iAddress + dfLayoutDataA, bankMap(bytBank))
                    End If
                    If GetFswDefaultAction(model, iPage, iFsw, False) = FswAction.BankFunction Then
                        bytData = GetFswDefaultData(model, iPage, iFsw, False)
                        bytBank = bytData And dfFswDataMask
                        If Not (bytBank > MAX_BANK) Then SetData(SettingsType.Footswitches, iAddress + dfLayoutDataB, bankMap(bytBank) Or bytData And dfFswAndHold2)
                    End If
                Next
            Next
        Next
        ' Looks at the block at each group's start address, remapping BankFunction data the same
        ' way as footswitches.
        For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
            If DataOverride(1 + iGroup) > 0 Then
                iAddress = modFootswitches.GetOvrBlockStartAddress(CByte(iGroup))
                If (DataOverride(iAddress + doOvrFswIndex) And doOvrFswA) <> 0 Then
                    If (DataOverride(iAddress + doOvrByte0) And 15) = FswAction.BankFunction Then
                        bytBank = DataOverride(iAddress + doOvrByte1)
                        If Not (bytBank > MAX_BANK) Then SetData(SettingsType.Override, iAddress + doOvrByte1, bankMap(bytBank))
                    End If
                End If
                If (DataOverride(iAddress + doOvrFswIndex) And doOvrFswB) <> 0 Then
                    If DataOverride(iAddress + doOvrByte0) >> 4 = FswAction.BankFunction Then
                        bytData = DataOverride(iAddress + doOvrByte2)
                        bytBank = bytData And dfFswDataMask
                        If Not (bytBank > MAX_BANK) Then SetData(SettingsType.Override, iAddress + doOvrByte2, bankMap(bytBank) Or bytData And dfFswAndHold2)
                    End If
                End If
            End If
        Next
        For iModel As Byte = 0 To TbModel.Max
            Dim model As TbModel = CType(iModel, TbModel)
            For iPage As Byte = 0 To PAGE_COUNT - 1
                Dim bytFswCount As Byte = GetFswCount(model)
                For iFsw As Byte = 1 To bytFswCount
                    iAddress = GetFswBaseAddress(model, iPage, iFsw)
                    bytAction = CByte(GetFswDefaultAction(model, iPage, iFsw, True))
                    ' PatchBank and PatchBankChange data is a patch number: bank = data \ 10. With
                    ' bankMap(3) = 1, data 37 becomes 17. B data is used without a hold mask,
                    ' matching ParseRawData's rule for actions up to 3.
                    If bytAction = FswAction.PatchBank Or bytAction = FswAction.PatchBankChange Then
                        bytData = GetFswDefaultData(model, iPage, iFsw, True)
                        bytBank = bytData \ PATCHES_PER_BANK
                        SetData(SettingsType.Footswitches, iAddress + dfLayoutDataA, bankMap(bytBank) * PATCHES_PER_BANK + bytData Mod PATCHES_PER_BANK)
                    End If
                    bytAction = CByte(GetFswDefaultAction(model, iPage, iFsw, False))
                    If bytAction = FswAction.PatchBank Or bytAction = FswAction.PatchBankChange Then
                        bytData = GetFswDefaultData(model, iPage, iFsw, False)
                        bytBank = bytData \ PATCHES_PER_BANK
                        SetData(SettingsType.Footswitches, iAddress + dfLayoutDataB, bankMap(bytBank) * PATCHES_PER_BANK + bytData Mod PATCHES_PER_BANK)
                    End If
                Next
            Next
        Next
        For iGroup As Integer = 0 To DataOverride(doOvrGroupCount) - 1
            If DataOverride(1 + iGroup) > 0 Then
                iAddress = modFootswitches.GetOvrBlockStartAddress(CByte(iGroup))
                If (DataOverride(iAddress + doOvrFswIndex) And doOvrFswA) <> 0 Then
                    bytAction = CByte(DataOverride(iAddress + doOvrByte0) And 15)
                    If bytAction = FswAction.PatchBank Or bytAction = FswAction.PatchBankChange Then
                        bytData = DataOverride(iAddress + doOvrByte1)
                        bytBank = bytData \ PATCHES_PER_BANK
                        SetData(SettingsType.Override, iAddress + doOvrByte1, bankMap(bytBank) * PATCHES_PER_BANK + bytData Mod PATCHES_PER_BANK)
                    End If
                End If
                If (DataOverride(iAddress + doOvrFswIndex) And doOvrFswB) <> 0 Then
                    bytAction = DataOverride(iAddress + doOvrByte0) >> 4
                    If bytAction = FswAction.PatchBank Or bytAction = FswAction.PatchBankChange Then
                        bytData = DataOverride(iAddress + doOvrByte2)
                        bytBank = bytData \ PATCHES_PER_BANK
                        SetData(SettingsType.Override, iAddress + doOvrByte2, bankMap(bytBank) * PATCHES_PER_BANK + bytData Mod PATCHES_PER_BANK)
                    End If
                End If
            End If
        Next
        ' Every window of three bytes is checked. Where &HF9 is followed by 10, the next byte is
        ' run through bankMap when it is a bank number; codes 32 to 35 (Bank Down to Previous
        ' Bank) are kept. Messages shorter than 3 bytes are skipped.
        If Not (MsgStartupSize < 3) Then
            For i As Integer = 0 To MsgStartupSize - 3
                If MsgStartupData(i) = &HF9 Then
                    If MsgStartupData(i + 1) = 10 AndAlso MsgStartupData(i + 2) <= MAX_BANK Then
                        MsgStartupData(i + 2) = bankMap(MsgStartupData(i + 2))
                    End If
                End If
            Next
        End If
        If Not (MsgPatchDefaultSize < 3) Then
            For i As Integer = 0 To MsgPatchDefaultSize - 3
                If MsgPatchDefaultData(i) = &HF9 Then
                    If MsgPatchDefaultData(i + 1) = 10 AndAlso MsgPatchDefaultData(i + 2) <= MAX_BANK Then
                        MsgPatchDefaultData(i + 2) = bankMap(MsgPatchDefaultData(i + 2))
                    End If
                End If
            Next
        End If
        For iPatch As Integer = 0 To bytBankCount * PATCHES_PER_BANK - 1
            If Not (MsgPatchCustomSize(iPatch) < 3) Then
                For i As Integer = 0 To MsgPatchCustomSize(iPatch) - 3
                    If MsgPatchCustomData(iPatch, i) = &HF9 Then
                        If MsgPatchCustomData(iPatch, i + 1) = 10 AndAlso MsgPatchCustomData(iPatch, i + 2) <= MAX_BANK Then
                            MsgPatchCustomData(iPatch, i + 2) = bankMap(MsgPatchCustomData(iPatch, i + 2))
                        End If
                    End If
                Next
            End If
        Next
        For iEffect As Integer = 0 To DataEffect(deFxCount) - 1
            For iOnOff As Byte = 0 To 1
                If Not (MsgEffectSize(iOnOff, iEffect) < 3) Then
                    For i As Integer = 0 To MsgEffectSize(iOnOff, iEffect) - 3
                        If MsgEffectData(iOnOff, iEffect, i) = &HF9 Then
                            If MsgEffectData(iOnOff, iEffect, i + 1) = 10 AndAlso MsgEffectData(iOnOff, iEffect, i + 2) <= MAX_BANK Then
                                MsgEffectData(iOnOff, iEffect, i + 2) = bankMap(MsgEffectData(iOnOff, iEffect, i + 2))
                            End If
                        End If
                    Next
                End If
            Next
        Next
        For iStepper As Integer = 0 To DataStepper(dsStepCount) - 1
            If Not (MsgStepDefaultSize(iStepper) < 3) Then
                For i As Integer = 0 To MsgStepDefaultSize(iStepper) - 3
                    If MsgStepDefaultData(iStepper, i) = &HF9 Then
                        If MsgStepDefaultData(iStepper, i + 1) = 10 AndAlso MsgStepDefaultData(iStepper, i + 2) <= MAX_BANK Then
                            MsgStepDefaultData(iStepper, i + 2) = bankMap(MsgStepDefaultData(iStepper, i + 2))
                        End If
                    End If
                Next
            End If
        Next
        For iStepper As Integer = 0 To DataStepper(dsStepCount) - 1
            For iStep As Integer = 0 To MAX_CUSTOM_STEP
                If Not (MsgStepCustomSize(iStep, iStepper) < 3) Then
                    For i As Integer = 0 To MsgStepCustomSize(iStep, iStepper) - 3
                        If MsgStepCustomData(iStep, iStepper, i) = &HF9 Then
                            If MsgStepCustomData(iStep, iStepper, i + 1) = 10 AndAlso MsgStepCustomData(iStep, iStepper, i + 2) <= MAX_BANK Then
                                MsgStepCustomData(iStep, iStepper, i + 2) = bankMap(MsgStepCustomData(iStep, iStepper, i + 2))
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ' The index bytes are reset to each bank's current position, so a second call finds
        ' nothing to reorder.
        For iBank As Integer = 0 To bytBankCount - 1
            SetData(SettingsType.Banks, dbBankIndex + iBank * BYTES_PER_BANK, CByte(iBank))
            Dim sName As String = GetName(SettingsType.Banks, iBank).Trim()
            ' Any 6-character name starting "Bank " is renamed after its new position; a bank now
            ' at position 2 becomes "Bank C".
            If sName.Length = 6 Then
                If sName.Substring(0, 5) = "Bank " Then
                    SetName(SettingsType.Banks, CByte(iBank), "Bank " & Chr(65 + iBank), False)
                End If
            End If
            For iPatch As Byte = 0 To PATCHES_PER_BANK - 1
                sName = GetName(SettingsType.Patches, iBank * PATCHES_PER_BANK + iPatch).Trim()
                ' Names like "Patch E4" whose last digit equals the patch's slot take the new bank
                ' letter, so "Patch E4" in bank 2 becomes "Patch C4".
                If sName.Length = 8 Then
                    If sName.Substring(0, 6) = "Patch " And sName.Substring(7, 1) = iPatch.ToString() Then
                        SetName(SettingsType.Patches, CByte(iBank * PATCHES_PER_BANK + iPatch), "Patch " & Chr(65 + iBank) & iPatch.ToString(), False)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Checks that the data fits the action. PatchNumber takes a slot 0 to 9, PatchBank takes a
    ''' patch up to 249, PatchFunction 0 to 3, BankFunction a bank or code up to 29, Effect and
    ''' Stepper an index below the live count, and PageFunction a page or code up to 10.
    ''' </summary>
    Private Function ValidFswActionData(yFswAction As Byte, yFswData As Byte) As Boolean
        Select Case yFswAction
            Case FswAction.None
                Return True
            Case FswAction.PatchNumber
                Return yFswData < 10
            Case FswAction.PatchBank, FswAction.PatchBankChange
                Return yFswData <= MAX_PATCH
            Case FswAction.PatchFunction
                Return yFswData <= 3
            Case FswAction.BankFunction
                Return yFswData <= 29
            Case FswAction.Effect
                Return yFswData < DataEffect(deFxCount)
            Case FswAction.StepperDown, FswAction.StepperUp
                Return yFswData < DataStepper(dsStepCount)
            Case FswAction.PageFunction
                Return yFswData <= 10
            ' Any other action value, including CtrlPedal, gives a warning and False, so the
            ' caller clears that action.
            Case Else
                Debugger.Break()
                modMsgBox.MsgBoxWarning("Ignoring invalid override action " & yFswAction.ToString(), "", Nothing)
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Builds the text with the editor's version and either the loaded data's version and last-save
    ''' time, or a version unpacked from FileVer.
    ''' </summary>
    Public Function NameAndVersion(Optional FileVer As Integer = 0) As String
        Dim sText As String = "Editor version " & GetVersionDesc(My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision, False)
        If FileVer = 0 Then
            sText = sText & vbLf & vbLf & "Settings file version " & GetVersionDesc(DataGlobal(dgVersionMajor), DataGlobal(dgVersionMinor), DataGlobal(dgRevisionMajor), DataGlobal(dgRevisionMinor), False)
            Try
                If IO.File.Exists(modInterface.strFileNameNow) Then sText = sText & vbLf & "Last saved " & IO.File.GetLastWriteTime(modInterface.strFileNameNow).ToString("d MMMM yyyy")
            Catch ex As Exception
            End Try
        Else
            ' FileVer packs build in bits 8 to 15, minor in bits 16 to 23 and major in bits 24 to
            ' 31, and the low byte is dropped. &H01040700 gives major 1, minor 4, build 7, shown
            ' as "1.04b Beta ".
            FileVer >>= 8
            Dim iBuild As Integer = FileVer And 255
            FileVer >>= 8
            Dim iMinor As Integer = FileVer And 255
            FileVer >>= 8
            Dim iMajor As Integer = FileVer And 255
            sText = sText & vbLf & vbLf & "Settings file version " & GetVersionDesc(iMajor, iMinor, iBuild, 0, False)
        End If
        Return sText
    End Function

    ''' <summary>
    ''' Formats a version as major.minor with two-digit minor, a letter from build \ 3, a stage from
    ''' build Mod 3, and the revision when nonzero. For example, (3, 5, 4, 0) gives "3.05a Beta ".
    ''' </summary>
    Public Function GetVersionDesc(major As Integer, minor As Integer, build As Integer, revision As Integer, Optional bIsEmulator As Boolean = False) As String
        Dim sDesc As String = major.ToString() & "."
        If minor < 10 Then sDesc &= "0"
        sDesc &= minor.ToString()
        ' Letters a to z cover build \ 3 values 1 to 26; larger values are appended as ".n", and 0
        ' adds nothing.
        Dim iLetter As Integer = build \ 3
        If iLetter > 0 Then
            If Not (iLetter > 26) Then
                sDesc &= Chr(96 + iLetter)
            Else
                sDesc = sDesc & "." & iLetter.ToString()
            End If
        End If
        ' Remainder 0 is Alpha, 1 is Beta, and 2 adds no stage text; the emulator forms are the
        ' single letters A and B.
        Select Case build Mod 3
            Case 0
                If bIsEmulator Then
                    sDesc &= " A"
                Else
                    sDesc &= " Alpha "
                End If
            Case 1
                If bIsEmulator Then
                    sDesc &= " B"
                Else
                    sDesc &= " Beta "
                End If
        End Select
        If revision <> 0 Then sDesc &= revision.ToString()
        Return sDesc
    End Function
End Module
