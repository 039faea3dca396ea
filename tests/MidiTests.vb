''' <summary>
''' MIDI out jobs: the settings upload (frmMidiDump) and the emulator's output, read back from the
''' stand-in device's log (stubs/winmm.c, MIDI_OUT_LOG).
''' </summary>
Public Class MidiTests

    ''' <summary>The messages that reached the device since the log was cleared, one per line.</summary>
    Private Shared Function DeviceLog(sLog As String) As List(Of Byte())
        Dim msgs As New List(Of Byte())
        If Not File.Exists(sLog) Then Return msgs
        For Each sLine In File.ReadAllLines(sLog)
            msgs.Add(sLine.Split(" "c).Select(Function(h) Convert.ToByte(h, 16)).ToArray())
        Next
        Return msgs
    End Function

    Private Shared Function NewDeviceLog() As String
        Dim sLog = Path.Combine(TempDir(), "midi-out.log")
        Environment.SetEnvironmentVariable("MIDI_OUT_LOG", sLog)
        Return sLog
    End Function

    ''' <summary>
    ''' A new file for a TB12 with an Axe-FX II that asks for its tempo after each patch change,
    ''' and switch 1 on page 1 selecting patch 3 of the bank.
    ''' </summary>
    Private Shared Function NewLayoutWithPatchSwitch() As frmMain
        Dim f = MainForm()
        CallPrivate(f, "NewFile")
        f.cmbModel.SelectedIndex = TbModel.TB12
        f.cmbAxeFxModel.SelectedIndex = 3
        f.chkAxeFxTempoBacktrack.Checked = True
        CallPrivate(f, "labFswA_Click", f.labFsw01a, EventArgs.Empty)
        f.mnuFswPatch3.PerformClick()
        f.mnuFswPatch3.Owner.Hide()
        Return f
    End Function

    <Fact>
    Public Sub Upload_SendsEveryPageOfTheImageAsCheckedSysEx()
        Dim sLog = NewDeviceLog()
        OnUi(Sub()
                 Dim f = NewLayoutWithPatchSwitch()
                 WhenShown(Of frmMidiDump)(Sub(d)
                                               d.butStart.PerformClick()
                                               d.Close()
                                           End Sub)
                 f.tbrMidi.PerformClick()
             End Sub)

        ' The pages the image holds: the map on page 1, then each section from its start page.
        Dim pages As New List(Of Integer) From {1}
        Dim lengths As New List(Of Integer) From {MAP_BYTES}
        For s = 0 To 16 Step 2
            For b = 0 To MemoryMap(s + 1) - 1 Step 128
                pages.Add((MemoryMap(s) >> 7) + (b >> 7))
                lengths.Add(Math.Min(128, MemoryMap(s + 1) - b))
            Next
        Next
        Dim msgs = DeviceLog(sLog)
        Assert.Equal(pages.Count, msgs.Count)

        Dim lastSeq = -1
        For m = 0 To msgs.Count - 1
            Dim syx = msgs(m)
            Assert.Equal(New Byte() {&HF0, &H7E, &H7F, 20, &H47, &H4D, &H54, &H42}, syx.Take(8).ToArray())
            Dim seq = syx(8) Or (syx(9) << 7)
            Assert.True(seq > lastSeq)
            lastSeq = seq
            Assert.Equal(pages(m), syx(16) Or (syx(17) << 7) Or (syx(18) << 14))
            ' 8-bit data as 7-bit groups: a byte of top bits, then up to 7 bytes.
            Dim packed = syx.Skip(21).Take(syx(14) Or ((syx(15) And &H3F) << 7)).ToArray()
            Assert.Equal(syx.Length - 23, packed.Length)
            Dim data As New List(Of Byte)
            For g = 0 To packed.Length - 1 Step 8
                For i = 1 To Math.Min(7, packed.Length - g - 1)
                    data.Add(CByte(packed(g + i) Or (((packed(g) >> (i - 1)) And 1) << 7)))
                Next
            Next
            Assert.Equal(RawData.Skip(pages(m) * 128).Take(lengths(m)).ToArray(), data.ToArray())
            Dim sum As Byte = 0
            For i = 1 To syx.Length - 3
                sum = sum Xor syx(i)
            Next
            Assert.Equal(sum And &H7F, syx(syx.Length - 2))
            Assert.Equal(&HF7, syx.Last())
        Next
        Assert.Equal(0, msgs(0)(8))
        Assert.Contains(RawData, Function(b) b >= &H80)
    End Sub

    <Fact>
    Public Sub Upload_CancelledInPagePauseSendsNothing()
        Dim sLog = NewDeviceLog()
        Dim settings = Global.MFC_Edit.My.MySettings.Default
        settings.UploadPause = 50       ' a pause other than 30 asks for the pause first
        Try
            OnUi(Sub()
                     Dim f = NewLayoutWithPatchSwitch()
                     WhenShown(Of frmMidiDump)(Sub(d)
                                                   WhenShown(Of frmPagePause)(Sub(p) p.butCancel.PerformClick())
                                                   d.butStart.PerformClick()
                                                   d.Close()
                                               End Sub)
                     f.tbrMidi.PerformClick()
                 End Sub)
        Finally
            settings.UploadPause = 30
        End Try
        Assert.Empty(DeviceLog(sLog))
    End Sub

    <Fact>
    Public Sub EmulatorSwitch_SendsItsPatchChangeOnce()
        Dim sLog = NewDeviceLog()
        Dim sShown As String = ""
        OnUi(Sub()
                 Dim f = NewLayoutWithPatchSwitch()
                 WhenShown(Of frmEmulator)(Sub(emu)
                                               emu.cmbMidiOutDevices.SelectedIndex = 1     ' device 0, the stand-in
                                               File.Delete(sLog)
                                               emu.rtbMidi.Clear()
                                               Dim down As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                                               CallPrivate(emu, "LabFsw_MouseDown", emu.labFsw01a, down)
                                               CallPrivate(emu, "LabFsw_MouseUp", emu.labFsw01a, down)
                                               sShown = emu.rtbMidi.Text
                                               emu.Close()
                                           End Sub)
                 f.tbrRun.PerformClick()
             End Sub)

        ' Patch 3 of bank A sends its program change, then the tempo request, once each and as
        ' the MIDI log pane shows them.
        Dim sent = DeviceLog(sLog)
        Assert.Equal(2, sent.Count)
        Assert.Equal(&HC0, sent(0)(0) And &HF0)
        Assert.Equal(3, sent(0)(1))
        Assert.Equal(&HF0, sent(1)(0))
        For Each msg In sent
            Assert.Contains(String.Join(" ", msg.Select(Function(b) b.ToString("X2"))), sShown)
        Next
    End Sub
End Class
