Option Strict On

Imports System
Imports System.Runtime
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Math
Imports System.Threading

Public Class frmMidiDump
  Dim ProgressBarMax As Integer  'Width of lab progress bar when 100% complete
  Dim MidiSysEx() As Byte
  Private Const HEADER_BYTES As Integer = 20
  Private Const TYPE_IS_PAGE As Integer = 0
  Private Const TYPE_IS_ADDRESS As Byte = &H40
  Private Const TYPE_MASK As Integer = &H3F
  Private Const MAX_SYX_BYTES As Integer = 170  ' header, one page of data with its 8th-bit bytes, checksum and end byte
  Private Const BYTES_PER_EEPROM_PAGE As Integer = 128
  Private Const SD_MAN_ID As Integer = 1
  Private Const SD_HEADER_BYTES As Integer = 3
  Private Const SD_SRC_ID As Integer = 4
  Private Const SD_DEST_ID As Integer = 6
  Private Const SD_SEQUENCE_LSB As Integer = 8
  Private Const SD_SEQUENCE_MSB As Integer = 9
  Private Const SD_VER_MAJOR As Integer = 10
  Private Const SD_VER_MINOR As Integer = 11
  Private Const SD_REV_MAJOR As Integer = 12
  Private Const SD_REV_MINOR As Integer = 13
  Private Const SD_DATA_BYTES_LSB As Integer = 14
  Private Const SD_TYPE_BYTES_MSB As Integer = 15
  Private Const SD_ADDRESS_LSB As Integer = 16
  Private Const SD_PCT_COMPLETE As Integer = 19

  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    modUtility.SetChildForm(Me)
    cmbMidiOut.BackColor = Me.BackColor
    butClose.BackColor = Me.BackColor
    butStart.BackColor = Me.BackColor
    ' The 2 pixels account for the border lines. For example, 429 at 50% gives 214.
    ProgressBarMax = CInt(labBorder.Width) - 2  'Width of lab progress bar when 100% complete

    frmPagePause_PagePause = My.Settings.UploadPause  'value 30 recommended for most computers
    ' Only pauses of 20 to 200 ms are kept. Anything else falls back to 30.
    If frmPagePause_PagePause < HEADER_BYTES Or frmPagePause_PagePause > 200 Then frmPagePause_PagePause = 30

    labProgress.Visible = False
    labBorder.Visible = False
    labPct.Visible = False

    LoadMidiOutList()

  End Sub

  Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Close stays disabled while a transfer is running, so the form stays open until it ends.
    If Not butClose.Enabled Then
      e.Cancel = True
      Exit Sub
    End If
    My.Settings.LastMidiUpload = cmbMidiOut.Text
    MidiClose()

  End Sub

  Private Sub ButClose_Click(sender As System.Object, e As System.EventArgs) Handles butClose.Click
    Me.Close()

  End Sub

  Private Sub LoadMidiOutList()

    cmbMidiOut.Items.Clear()
    LoadMidiDeviceNames(cmbMidiOut)
    SelectLastMidiDevice(cmbMidiOut, My.Settings.LastMidiUpload)
    ' Added last so the device entries keep their positions. Selecting it reloads the list.
    cmbMidiOut.Items.Add("<Refresh List>")
  End Sub

  Private Sub CmbMidiOut_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMidiOut.SelectedIndexChanged
    Dim index As Integer

    If cmbMidiOut.SelectedItem.ToString = "<Refresh List>" Then
      LoadMidiOutList()
    Else
      ' open selected Midi device
      MidiClose()
      index = cmbMidiOut.SelectedIndex

      If index >= 0 Then
        MidiOpen(index - 1)
        butStart.Enabled = True
      Else
        butStart.Enabled = False
      End If

    End If
  End Sub

  Private Sub ButStart_Click(sender As System.Object, e As System.EventArgs) Handles butStart.Click
    Dim SettingsIndex As Byte
    Dim Sequence As Integer
    Dim Page As Integer
    Dim DataBytes As Byte
    Dim MapBytes As Integer
    Dim BytesSent As Integer
    Dim SysExIndex As Byte
    Dim LastByte As Byte
    Dim NumPages As Integer
    Dim i As Integer
    Dim Bit8Index As Integer

    ' Hold down control key while hitting start to set the pause between pages
    If My.Computer.Keyboard.CtrlKeyDown Or frmPagePause_PagePause <> 30 Then
      frmPagePause.ShowDialog(Me)
      ' Clearing the default instance makes the next access create a fresh dialog.
      My.Forms.frmPagePause = Nothing

    End If

    ' A pause of 0 closes the form without sending anything.
    If frmPagePause_PagePause = 0 Then
      Me.Close()

      Exit Sub
    End If

    butStart.Enabled = False  'Disabled until the transfer is complete
    butClose.Enabled = False

    labProgress.Width = 1
    labProgress.Visible = True
    labBorder.Visible = True
    labPct.Visible = True

    LoadRawData()

    BytesSent = 0

    ' This is the total sent across the map and all blocks. It is the divisor for the percentage
    ' and is never zero.
    MapBytes = 36  ' Memory map
    ' Add the byte count of each settings block
    MapBytes += MemoryMap(1)
    MapBytes += MemoryMap(3)
    MapBytes += MemoryMap(5)
    MapBytes += MemoryMap(7)
    MapBytes += MemoryMap(9)
    MapBytes += MemoryMap(11)
    MapBytes += MemoryMap(13)
    MapBytes += MemoryMap(15)
    MapBytes += MemoryMap(17)

    '-----------------------------------------------------------------------
    ' Start the SysEx array with the MFC header; version and revision match what was loaded from the MFC, in case the
    ' MFC is at a later version/revision than this software.

    ReDim MidiSysEx(MAX_SYX_BYTES - 1)

    MidiSysEx(0) = CByte(&HF0)
    MidiSysEx(1) = CByte(&H7E)
    MidiSysEx(2) = CByte(&H7F)   ' ManID with universal address as well :^)
    MidiSysEx(3) = CByte(HEADER_BYTES)

    MidiSysEx(4) = CByte(&H47)   ' G
    MidiSysEx(5) = CByte(&H4D)   ' M
    MidiSysEx(6) = CByte(&H54)   ' T
    MidiSysEx(7) = CByte(&H42)   ' B

    MidiSysEx(8) = CByte(&H0)    ' Sequence Lsb
    MidiSysEx(9) = CByte(&H0)    ' Sequence Msb

    ' Version bytes are masked so they stay valid 7-bit SysEx data.
    MidiSysEx(SD_VER_MAJOR) = CByte(DataGlobal(8) And &H7F)
    MidiSysEx(SD_VER_MINOR) = CByte(DataGlobal(9) And &H7F)
    MidiSysEx(SD_REV_MAJOR) = CByte(DataGlobal(10) And &H7F)
    MidiSysEx(SD_REV_MINOR) = CByte(DataGlobal(11) And &H7F)

    MidiSysEx(SD_DATA_BYTES_LSB) = 0  ' LSBs of the data byte count
    MidiSysEx(SD_TYPE_BYTES_MSB) = 0  ' Type and MSBs of the data byte count
    MidiSysEx(SD_ADDRESS_LSB) = 0  ' Page address
    MidiSysEx(SD_ADDRESS_LSB + 1) = 0
    MidiSysEx(SD_ADDRESS_LSB + 2) = 0
    MidiSysEx(SD_PCT_COMPLETE) = 0

    MidiSysEx(HEADER_BYTES) = 0

    '-----------------------------------------------------------------------
    ' Send the global memory map
    Sequence = 0               ' base sequence number for this transfer
    Page = 1                   ' the memory map is on page 1
    ' The three address fields carry the page number in 7-bit groups, not a byte address, so page
    ' 1 is sent as 01 00 00.
    MidiSysEx(SD_ADDRESS_LSB) = CByte(Page And &H7F) ' LSB of address = Page * 128
    MidiSysEx(SD_ADDRESS_LSB + 1) = CByte((Page >> 7) And &H7F)
    MidiSysEx(SD_ADDRESS_LSB + 2) = CByte(Page >> 14)

    DataBytes = 36
    BytesSent += DataBytes

    ' Each group of up to 7 data bytes is preceded by one byte holding their top bits, so the wire
    ' length is DataBytes + ceil(DataBytes / 7): 36 becomes 42, and a full page of 128 becomes
    ' 147.
    LastByte = CByte(DataBytes + ((DataBytes + 6) \ 7))

    MidiSysEx(SD_DATA_BYTES_LSB) = CByte(LastByte And &H7F)
    ' The length is split into a low 7 bits and a 6-bit high part that shares its byte with the
    ' type. For 147 bytes the fields are 0x13 and 0x01.
    MidiSysEx(SD_TYPE_BYTES_MSB) = CByte(TYPE_IS_PAGE Or ((LastByte >> 7) And TYPE_MASK))
    ' Whole percent plus one decimal digit. With 36 of 360 bytes sent, this gives 10 and 0.
    MidiSysEx(SD_PCT_COMPLETE) = CByte(BytesSent * 100 \ MapBytes)
    MidiSysEx(HEADER_BYTES) = CByte((BytesSent * 1000 \ MapBytes) Mod 10)     ' send the 1-decimal place of complete percentage

    Bit8Index = HEADER_BYTES + 1 ' First 8th bit location
    ' Bit x of each top-bit byte holds bit 7 of data byte i + x. Bit8Index grows by one per group,
    ' so data byte i lands at HEADER_BYTES + 1 + i + (groups so far).
    For i = 0 To DataBytes - 1
      If i Mod 7 = 0 Then  ' every 7th byte add the byte with the next 7 MSBs
        MidiSysEx(Bit8Index + i) = 0
        For x As Byte = 0 To 6

          ' Make sure not to read past end of map
          If (x + i) >= DataBytes Then
            Exit For
          End If

          If (RawData(BYTES_PER_EEPROM_PAGE + x + i) And &H80) <> 0 Then
            MidiSysEx(Bit8Index + i) = CByte(MidiSysEx(Bit8Index + i) Or (1 << x))
          End If
        Next
        Bit8Index += 1
      End If
      MidiSysEx(Bit8Index + i) = CByte(RawData(BYTES_PER_EEPROM_PAGE + i) And &H7F)
    Next

    If bShowDebug Then
      Debug.Print("Map, Seq: " & Sequence.ToString & ", Page: " & Page.ToString & ", Bytes: " & DataBytes.ToString & ", from 0x" & HexPair(RawData(BYTES_PER_EEPROM_PAGE)) & "to 0x" & HexPair(RawData(BYTES_PER_EEPROM_PAGE + DataBytes - 1)))
    End If

    ' Calculate and add the checksum to the SysEx array
    SysExIndex = CByte(HEADER_BYTES + MidiSysEx(SD_DATA_BYTES_LSB) + ((MidiSysEx(SD_TYPE_BYTES_MSB) And TYPE_MASK) << 7) + 1)
    MidiSysEx(SysExIndex) = CalcChecksum(CByte(SysExIndex - 1))
    MidiSysEx(SysExIndex + 1) = &HF7
    ' Reduce the array to the correct size
    ReDim Preserve MidiSysEx(CInt(SysExIndex) + 1)

    SendMidiMessageLong(MidiSysEx)
    ShowProgressAndPause()

    '--------------------------------------------------------------------------
    '
    ' -  Loop for each settings block in the memory map
    For SettingsIndex = 0 To 16 Step 2

      ' Counts whole pages only. The loop runs one extra time for the partial last page, which is
      ' skipped at the zero-byte check when the length is an exact multiple of 128.
      NumPages = (MemoryMap(SettingsIndex + 1) >> 7)
      For PageIndex As Integer = 0 To NumPages

        ' The previous message shrank the array. Growing it back with Preserve keeps the header
        ' bytes already set.
        ReDim Preserve MidiSysEx(MAX_SYX_BYTES - 1)

        ' The map uses sequence 0 and the blocks count up from 1, split into 7-bit halves.
        Sequence = Sequence + 1

        MidiSysEx(8) = CByte(Sequence And &H7F)       ' Sequence Lsb
        MidiSysEx(9) = CByte(Sequence >> 7)       ' Sequence Msb

        ' Even map entries are byte addresses and odd entries are lengths. The start is used at
        ' page granularity, so 0x0480 gives page 9, and data is read from Page * 128.
        Page = CInt(CInt(MemoryMap(SettingsIndex + 0) >> 7) + PageIndex)

        MidiSysEx(SD_ADDRESS_LSB) = CByte(Page And &H7F)            ' LSB of address = Page * 128
        MidiSysEx(SD_ADDRESS_LSB + 1) = CByte((Page >> 7) And &H7F)
        MidiSysEx(SD_ADDRESS_LSB + 2) = CByte(Page >> 14)

        If PageIndex < (MemoryMap(SettingsIndex + 1) >> 7) Then
          DataBytes = &H80
        Else
          DataBytes = CByte(MemoryMap(SettingsIndex + 1) Mod BYTES_PER_EEPROM_PAGE)   'bytes past last whole page
        End If

        If DataBytes = 0 Then
          Exit For 'Go to the next setting because there are no bytes left in this one
        End If

        BytesSent += DataBytes

        MidiSysEx(SD_DATA_BYTES_LSB) = CByte((DataBytes + ((DataBytes + 6) \ 7)) And &H7F)
        MidiSysEx(SD_TYPE_BYTES_MSB) = CByte(TYPE_IS_PAGE Or (((DataBytes + ((DataBytes + 6) \ 7)) >> 7) And TYPE_MASK))
        MidiSysEx(SD_PCT_COMPLETE) = CByte(BytesSent * 100 \ MapBytes)
        MidiSysEx(HEADER_BYTES) = CByte((BytesSent * 1000 \ MapBytes) Mod 10)   ' send the 1-decimal place of complete percentage

        Bit8Index = HEADER_BYTES + 1 ' First 8th bit location
        For i = 0 To DataBytes - 1
          If i Mod 7 = 0 Then  ' every 7th byte add the byte with the next 7 MSBs
            MidiSysEx(Bit8Index + i) = 0

            For x As Byte = 0 To 6
              If (x + i) >= DataBytes Then
                Exit For
              End If

              If (RawData((Page << 7) + x + i) And 128) <> 0 Then
                MidiSysEx(Bit8Index + i) = CByte(MidiSysEx(Bit8Index + i) Or (1 << x))
              End If
            Next
            Bit8Index += 1
          End If

          MidiSysEx(Bit8Index + i) = CByte(RawData((Page << 7) + i) And 127)   ' send the 7 lsb's for this page
        Next

        If bShowDebug Then
          Debug.Print("Settings Index: " & SettingsIndex.ToString & ", Seq: " & Sequence.ToString & ", Page: " & Page.ToString & ", Bytes: " & DataBytes.ToString & ", from 0x" & HexPair(RawData(Page << 7)) & "to 0x" & HexPair(RawData((Page << 7) + DataBytes - 1)))
        End If

        ' Calculate and add the checksum to the SysEx array
        SysExIndex = CByte(HEADER_BYTES + MidiSysEx(SD_DATA_BYTES_LSB) + ((MidiSysEx(SD_TYPE_BYTES_MSB) And TYPE_MASK) << 7) + 1)
        MidiSysEx(SysExIndex) = CalcChecksum(CByte(SysExIndex - 1))
        MidiSysEx(SysExIndex + 1) = &HF7
        ' Reduce the array to the correct size
        ReDim Preserve MidiSysEx(CInt(SysExIndex) + 1)

        SendMidiMessageLong(MidiSysEx)

        ShowProgressAndPause()
      Next
    Next

    butClose.Enabled = True
    butStart.Enabled = True
  End Sub

  Private Function CalcChecksum(ByVal LastByte As Byte) As Byte
    Dim i As Byte
    Dim NewChecksum As Byte

    NewChecksum = CByte(0)

    ' Starts at 1 so the F0 start byte is left out. The 7-bit mask on the result keeps the
    ' checksum a legal SysEx data byte.
    For i = 1 To LastByte
      NewChecksum = CByte(NewChecksum Xor MidiSysEx(i))
    Next

    Return CByte(NewChecksum And &H7F)
  End Function

  Private Sub ShowProgressAndPause()
    Dim Percent As Byte

    Percent = MidiSysEx(SD_PCT_COMPLETE)
    labProgress.Width = (ProgressBarMax * CInt(Percent) \ &H64)
    labPct.Text = Percent.ToString & "%"
    ' Lets the progress bar repaint during this synchronous loop. Start and Close are disabled
    ' beforehand because other input is processed here too.
    Application.DoEvents()

    Thread.Sleep(CInt(frmPagePause_PagePause))

  End Sub

  Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butStart.MouseEnter, butClose.MouseEnter
    Dim mysender As Button

    mysender = CType(sender, Button)
    mysender.FlatStyle = FlatStyle.Standard

  End Sub

  Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butStart.MouseLeave, butClose.MouseLeave
    Dim mysender As Button

    mysender = CType(sender, Button)
    mysender.FlatStyle = FlatStyle.Popup

  End Sub

End Class
