''' <summary>
''' Message and input boxes (frmMsgBox) and the guide window (frmGuide) show their HTML through the
''' WebBrowser control; under Mono that is the stand-in engine in stubs/mono-webkit.
''' </summary>
Public Class GuideTests

    <Fact>
    Sub InputBoxShowsItsPromptAndReturnsTheTypedText()
        ' Both values are captured inside the UI call and asserted afterwards, outside OnUi.
        Dim shownText As String = Nothing
        Dim result As DialogResult
        OnUi(Sub()
                 WhenShown(Of frmMsgBox)(Sub(f)
                                             ' Reading InnerText from the rendered body shows that
                                             ' the prompt reached the HTML view as plain text.
                                             shownText = f.htmMsg.Document.Body.InnerText
                                             f.txtInput.Text = "Rhythm"
                                             ClickButton(f, "OK")
                                         End Sub)
                 result = CustomInputBox(MainForm(), "Enter the new bank name:", "Rename Bank", "Bank 1")
             End Sub)
        Assert.Equal("Enter the new bank name:", shownText)
        Assert.Equal(DialogResult.OK, result)
        ' The typed text is read from CustomMsgBox.InputText, not from the return value, which
        ' only says OK.
        Assert.Equal("Rhythm", CustomMsgBox.InputText)
    End Sub

    <Fact>
    Sub ShowGuideScrollsToTheTopicsAnchor()
        Dim quickStartTop, patchTop, indexTop As Integer
        OnUi(Sub()
                 ' MainForm is called here only to make sure the main window exists before the
                 ' guide opens.
                 MainForm()
                 ShowGuide(GuideTopic.QuickStart)
                 Dim guide As frmGuide = Global.MFC_Edit.My.MyProject.Forms.frmGuide
                 quickStartTop = guide.htmGuide.Document.Body.ScrollTop
                 ShowGuide(GuideTopic.MfcPatchMessages)
                 patchTop = guide.htmGuide.Document.Body.ScrollTop
                 ShowGuide(GuideTopic.Index)
                 indexTop = guide.htmGuide.Document.Body.ScrollTop
                 guide.Close()
             End Sub)
        ' The index topic is at the top, and the patch-messages anchor lies further down than the
        ' quick-start one. Closing the guide clears frmGuide_Loaded.
        Assert.Equal(0, indexTop)
        Assert.True(quickStartTop > 0)
        Assert.True(patchTop > quickStartTop)
        Assert.False(frmGuide_Loaded)
    End Sub
End Class
