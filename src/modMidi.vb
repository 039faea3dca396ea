Imports System.Runtime.InteropServices
Imports System.Threading

Module modMidi
    'This module sends MIDI out through the Windows multimedia MIDI API (winmm.dll)

    Private Const MMSYSERR_NOERROR As Integer = 0
    Private Const MIDIERR_STILLPLAYING As Integer = 65
    Private Const CALLBACK_NULL As Integer = 0
    Private Const MAXPNAMELEN As Integer = 32

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Private Structure MIDIOUTCAPS
        Public wMid As Short
        Public wPid As Short
        Public vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAXPNAMELEN)> Public szPname As String
        Public wTechnology As Short
        Public wVoices As Short
        Public wNotes As Short
        Public wChannelMask As Short
        Public dwSupport As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure MIDIHDR
        Public lpData As IntPtr
        Public dwBufferLength As Integer
        Public dwBytesRecorded As Integer
        Public dwUser As IntPtr
        Public dwFlags As Integer
        Public lpNext As IntPtr
        Public reserved As IntPtr
        Public dwOffset As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public dwReserved() As IntPtr
    End Structure

    Private Declare Function midiOutGetNumDevs Lib "winmm.dll" () As Integer
    Private Declare Ansi Function midiOutGetDevCaps Lib "winmm.dll" Alias "midiOutGetDevCapsA" (ByVal uDeviceID As IntPtr, ByRef lpCaps As MIDIOUTCAPS, ByVal uSize As Integer) As Integer
    Private Declare Function midiOutOpen Lib "winmm.dll" (ByRef lphMidiOut As IntPtr, ByVal uDeviceID As Integer, ByVal dwCallback As IntPtr, ByVal dwInstance As IntPtr, ByVal dwFlags As Integer) As Integer
    Private Declare Function midiOutClose Lib "winmm.dll" (ByVal hMidiOut As IntPtr) As Integer
    Private Declare Function midiOutShortMsg Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal dwMsg As Integer) As Integer
    Private Declare Function midiOutPrepareHeader Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer
    Private Declare Function midiOutLongMsg Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer
    Private Declare Function midiOutUnprepareHeader Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer

    Private hMidiOut As IntPtr                       'open output device, IntPtr.Zero when none
    Private PendingBytes As New List(Of Byte)        'bytes from SendMidiByte of a message not yet complete
    Private RunningStatus As Byte                    'last channel status byte, used by data bytes that come without one

    ''' <summary>
    ''' Adds the output device names. Entry 0 is device -1 (the MIDI mapper), entry n is device n-1.
    ''' </summary>
    Public Sub LoadMidiDeviceNames(ByVal cmb As ComboBox)
        Dim caps As New MIDIOUTCAPS

        For i As Integer = -1 To midiOutGetNumDevs() - 1
            midiOutGetDevCaps(New IntPtr(i), caps, Marshal.SizeOf(caps))
            cmb.Items.Add(caps.szPname)
        Next
    End Sub

    ''' <summary>
    ''' Selects the device saved by name, else entry 0. The caller's SelectedIndexChanged opens it.
    ''' </summary>
    Public Sub SelectLastMidiDevice(ByVal cmb As ComboBox, ByVal sName As String)
        cmb.SelectedIndex = Math.Max(cmb.Items.IndexOf(sName), 0)
    End Sub

    Public Sub MidiOpen(ByVal DeviceIndex As Integer)
        If midiOutOpen(hMidiOut, DeviceIndex, IntPtr.Zero, IntPtr.Zero, CALLBACK_NULL) <> MMSYSERR_NOERROR Then
            hMidiOut = IntPtr.Zero
        End If
    End Sub

    Public Sub MidiClose()
        If hMidiOut <> IntPtr.Zero Then
            midiOutClose(hMidiOut)
            hMidiOut = IntPtr.Zero
        End If
        PendingBytes.Clear()
        RunningStatus = 0
    End Sub

    Public Sub MidiSendShortMsg(ByVal status As Byte, ByVal data1 As Byte, ByVal data2 As Byte)
        If hMidiOut = IntPtr.Zero Then Exit Sub
        midiOutShortMsg(hMidiOut, status Or (CInt(data1) << 8) Or (CInt(data2) << 16))
    End Sub

    ''' <summary>
    ''' Sends a whole SysEx message (F0 ... F7) and returns once the device is done with it.
    ''' </summary>
    Public Sub SendMidiMessageLong(ByVal bytes() As Byte)
        If hMidiOut = IntPtr.Zero Then Exit Sub

        Dim hdr As New MIDIHDR
        Dim hdrSize As Integer = Marshal.SizeOf(GetType(MIDIHDR))
        Dim pHdr As IntPtr = Marshal.AllocHGlobal(hdrSize)

        ' The driver reads the buffer after the call returns, so both live in unmanaged memory.
        hdr.lpData = Marshal.AllocHGlobal(bytes.Length)
        Marshal.Copy(bytes, 0, hdr.lpData, bytes.Length)
        hdr.dwBufferLength = bytes.Length
        hdr.dwBytesRecorded = bytes.Length
        hdr.dwReserved = New IntPtr(7) {}
        Marshal.StructureToPtr(hdr, pHdr, False)

        If midiOutPrepareHeader(hMidiOut, pHdr, hdrSize) = MMSYSERR_NOERROR Then
            midiOutLongMsg(hMidiOut, pHdr, hdrSize)
            ' Unprepare fails with STILLPLAYING until the device has sent the whole buffer.
            Do While midiOutUnprepareHeader(hMidiOut, pHdr, hdrSize) = MIDIERR_STILLPLAYING
                Thread.Sleep(1)
            Loop
        End If

        Marshal.FreeHGlobal(hdr.lpData)
        Marshal.FreeHGlobal(pHdr)
    End Sub

    ''' <summary>
    ''' Takes the bytes of stored messages one at a time and sends each message once it is complete:
    ''' SysEx as a long message, the others as short messages.
    ''' </summary>
    Public Sub SendMidiByte(ByVal b As Byte)
        If b >= &HF8 Then
            ' Real-time bytes stand alone, even in the middle of another message.
            MidiSendShortMsg(b, 0, 0)
            Exit Sub
        End If

        If PendingBytes.Count > 0 AndAlso PendingBytes(0) = &HF0 Then
            If b < &H80 Or b = &HF7 Then
                PendingBytes.Add(b)
                If b = &HF7 Then
                    SendMidiMessageLong(PendingBytes.ToArray)
                    PendingBytes.Clear()
                End If
                Exit Sub
            End If
            PendingBytes.Clear()            ' another status byte ends an unfinished SysEx
        End If

        If b >= &H80 Then
            PendingBytes.Clear()
            If b = &HF7 Then Exit Sub       ' an end of SysEx with no start
            PendingBytes.Add(b)
            ' System messages cancel running status.
            RunningStatus = If(b < &HF0, b, CByte(0))
        Else
            If PendingBytes.Count = 0 Then
                If RunningStatus = 0 Then Exit Sub      ' a data byte with no status to belong to
                PendingBytes.Add(RunningStatus)
            End If
            PendingBytes.Add(b)
        End If

        If PendingBytes(0) <> &HF0 AndAlso PendingBytes.Count = MidiMessageLength(PendingBytes(0)) Then
            Dim msg() As Byte = PendingBytes.ToArray
            ReDim Preserve msg(2)
            MidiSendShortMsg(msg(0), msg(1), msg(2))
            PendingBytes.Clear()
        End If
    End Sub

    Private Function MidiMessageLength(ByVal status As Byte) As Integer
        Select Case status
            Case &HC0 To &HDF, &HF1, &HF3       ' program change, channel pressure, time code, song select
                Return 2
            Case &HF4 To &HF6                   ' undefined, tune request
                Return 1
            Case Else                           ' note, aftertouch, CC, pitch bend, song position
                Return 3
        End Select
    End Function

End Module
