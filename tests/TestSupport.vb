Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests on one UI thread with a message loop, as the program runs, and answers the
''' program's modal dialogs the way a user would: by pressing one of their buttons.
''' </summary>
Module TestSupport
    Private uiControl As Control

    ''' <summary>Runs the action on the UI thread and rethrows what it threw.</summary>
    Sub OnUi(action As Action)
        If uiControl Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    uiControl = New Control()
                                    uiControl.CreateControl()
                                    Dim h = uiControl.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        uiControl.Invoke(Sub()
                             Try
                                 action()
                             Catch ex As Exception
                                 err = ex
                             End Try
                         End Sub)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>The main window as My.Application starts it: created, loaded and shown.</summary>
    Function MainForm() As frmMain
        Dim f As frmMain = Global.MFC_Edit.My.MyProject.Forms.frmMain
        If Not f.Visible Then
            f.Show()
            Application.DoEvents()
        End If
        Return f
    End Function

    ''' <summary>
    ''' The next time a form of type T is shown, calls respond with it once. Call on the UI thread
    ''' before the code that shows the dialog.
    ''' </summary>
    Sub WhenShown(Of T As Form)(respond As Action(Of T))
        Dim tim As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tim.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is T AndAlso f.Visible Then
                                         tim.Stop()
                                         tim.Dispose()
                                         respond(CType(f, T))
                                         Return
                                     End If
                                 Next
                             End Sub
        tim.Start()
    End Sub

    ''' <summary>Presses the visible button whose text, without its '&amp;', is sText.</summary>
    Sub ClickButton(f As Form, sText As String)
        Dim b = FindButton(f, sText)
        If b Is Nothing Then Throw New InvalidOperationException("No button " & sText & " on " & f.Name)
        b.PerformClick()
    End Sub

    Private Function FindButton(c As Control, sText As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso child.Visible AndAlso child.Text.Replace("&", "") = sText Then Return CType(child, Button)
            Dim b = FindButton(child, sText)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>Calls a private member of the form, as its own event handlers do.</summary>
    Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Dim m = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Sets a private field of the form.</summary>
    Sub SetPrivate(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>A new empty folder for a test's files.</summary>
    Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "mfcedit-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
