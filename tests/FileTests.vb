''' <summary>File jobs: New, Save, Open and the refusals of FileRead.</summary>
Public Class FileTests

    <Fact>
    Public Sub NewSaveOpen_GivesTheSameSettings()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 SetName(SettingsType.Banks, 0, "Verse", True)
                 SetName(SettingsType.Patches, 1, "Clean", True)
                 SetName(SettingsType.Effects, 0, "Chorus", True)
                 Dim sFile = Path.Combine(TempDir(), "set.tb2")
                 ' With the current file name set, FileSave(False) writes there. The startup-page
                 ' warning it shows is answered by the OK handler registered before the call.
                 strFileNameNow = sFile
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 Assert.True(CBool(CallPrivate(f, "FileSave", False)))
                 Assert.StartsWith("There are no footswitches assigned on startup page", modMsgBox.CustomMsgBox.Message)

                 ' NewFile in between resets the names, so the matches below can only come from
                 ' the file read back.
                 CallPrivate(f, "NewFile")
                 Assert.NotEqual("Verse", GetName(SettingsType.Banks, 0))
                 CallPrivate(f, "FileRead", sFile)

                 Assert.Equal("Verse", GetName(SettingsType.Banks, 0))
                 Assert.Equal("Clean", GetName(SettingsType.Patches, 1))
                 Assert.Equal("Chorus", GetName(SettingsType.Effects, 0))
                 ' Page 1 is the default page name, and it survives the round trip.
                 Assert.Equal("Page 1", GetName(SettingsType.Footswitches, 0))
             End Sub)
    End Sub

    <Fact>
    Public Sub FileRead_RefusesMissingAndTooLargeFiles()
        OnUi(Sub()
                 Dim f = MainForm()
                 Dim sDir = TempDir()
                 Dim sBig = Path.Combine(sDir, "big.tb2")
                 ' New Byte(65536) {} holds 65537 bytes, one more than 65536, which is enough to
                 ' draw the size refusal.
                 File.WriteAllBytes(sBig, New Byte(65536) {})
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 CallPrivate(f, "FileRead", sBig)
                 Assert.StartsWith("File is too big:", modMsgBox.CustomMsgBox.Message)

                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 CallPrivate(f, "FileRead", Path.Combine(sDir, "none.tb2"))
                 Assert.StartsWith("Cannot find file:", modMsgBox.CustomMsgBox.Message)
                 ' A refused file never becomes the current file name.
                 Assert.NotEqual(sBig, strFileNameNow)
             End Sub)
    End Sub

    ''' <summary>A file from a newer version is refused, and the warnings still speak afterwards.</summary>
    <Fact>
    Public Sub FileRead_RefusedNewerFileLeavesTheWarningsOn()
        OnUi(Sub()
                 Dim f = MainForm()
                 CallPrivate(f, "NewFile")
                 Dim sNewer = Path.Combine(TempDir(), "newer.tb2")
                 Dim b(299) As Byte
                 ' A 300-byte file that is zero except for 9 at byte 264 draws the newer-version
                 ' refusal.
                 b(264) = 9
                 File.WriteAllBytes(sNewer, b)
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 CallPrivate(f, "FileRead", sNewer)
                 Assert.StartsWith("This file was saved in a newer version", modMsgBox.CustomMsgBox.Message)

                 ' The once-only flag is reset so the warning may show. The "~" in the page name
                 ' then draws it, which shows the refused read left the warnings on.
                 OnceWarning.bInconsistentChar = False
                 WhenShown(Of frmMsgBox)(Sub(m) ClickButton(m, "OK"))
                 f.txtPageName.Text = "Page 1~"
                 Assert.StartsWith("Some special characters", modMsgBox.CustomMsgBox.Message)
             End Sub)
    End Sub
End Class
