' mono-webkit-view: the logic of mono-webkit, a plain stand-in web view engine for Mono's WebBrowser
' control (Mono has none of its own here). It is no browser: it reads the HTML it is given, shows the
' text with the tags stripped in a child control of the browser's window, and answers the few DOM
' calls WebBrowser makes for DocumentText, ReadyState, DocumentCompleted, Document.Body's scroll
' rectangle and anchors (GetElementsByTagName, GetAttribute, ScrollIntoView). Other members do nothing.
' Mono.WebKit.WebBrowser (../engine, C#) is this class plus the one event VB cannot declare.

''' <summary>
''' The members of Mono.WebBrowser.IWebBrowser; Mono's WebBrowserBase and WebBrowser call Load,
''' Resize, Document and Shutdown and listen to the Load... events and ProgressChanged.
''' </summary>
Public Class WebView
    Private Const PageUri As String = "about:blank"

    Private host As Control
    Private pageView As PageView
    Private dom As DomDocument

    Public Event KeyDown As NodeEventHandler
    Public Event KeyPress As NodeEventHandler
    Public Event KeyUp As NodeEventHandler
    Public Event MouseClick As NodeEventHandler
    Public Event MouseDoubleClick As NodeEventHandler
    Public Event MouseDown As NodeEventHandler
    Public Event MouseEnter As NodeEventHandler
    Public Event MouseLeave As NodeEventHandler
    Public Event MouseMove As NodeEventHandler
    Public Event MouseUp As NodeEventHandler
    Public Event Focus As EventHandler
    Public Event Alert As AlertEventHandler
    Public Event LoadStarted As LoadStartedEventHandler
    Public Event LoadCommited As LoadCommitedEventHandler
    Public Event ProgressChanged As ProgressChangedEventHandler
    Public Event LoadFinished As LoadFinishedEventHandler
    Public Event StatusChanged As StatusChangedEventHandler
    Public Event SecurityChanged As SecurityChangedEventHandler
    Public Event ContextMenuShown As ContextMenuEventHandler
    Public Event NavigationRequested As NavigationRequestedEventHandler

    ''' <summary>
    ''' Called by WebBrowserBase's constructor with its own window. The page is shown in a child of
    ''' that control, and a blank document is held so that DocumentText can be set at once.
    ''' </summary>
    Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
        host = Control.FromHandle(handle)
        If host Is Nothing Then Return False
        pageView = New PageView With {.Dock = DockStyle.Fill}
        host.Controls.Add(pageView)
        Resize(width, height)
        dom = New DomDocument(Me, "")
        Return True
    End Function

    Public Sub Shutdown()
        If pageView IsNot Nothing Then pageView.Dispose()
        pageView = Nothing
    End Sub

    Public Sub Resize(width As Integer, height As Integer)
        If pageView IsNot Nothing Then pageView.ViewWidth = width
    End Sub

    Public ReadOnly Property Initialized As Boolean
        Get
            Return host IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property Document As IDocument
        Get
            Return dom
        End Get
    End Property

    Friend ReadOnly Property Page As PageView
        Get
            Return pageView
        End Get
    End Property

    ''' <summary>
    ''' Loads a page given as HTML text (the DocumentText setter sets the document element's
    ''' OuterHTML). The page is read from memory, so it has loaded when this returns: WebBrowser is
    ''' told in turn that loading started (it forgets the old document and its Complete state), was
    ''' committed, progressed and finished (ReadyState Complete, DocumentCompleted).
    ''' </summary>
    Friend Sub LoadHtml(html As String)
        RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(PageUri, ""))
        dom = New DomDocument(Me, html)
        pageView.ShowText(dom.Text, dom.PageFont(host.Font))
        RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(PageUri))
        RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs(1, 1))
        RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(PageUri))
    End Sub

    Public ReadOnly Property Window As IWindow
    Public ReadOnly Property Navigation As INavigation = New NoNavigation()
    Public Property Offline As Boolean

    Public Sub FocusIn(focus As FocusOption)
    End Sub

    Public Sub FocusOut()
    End Sub

    Public Sub Activate()
    End Sub

    Public Sub Deactivate()
    End Sub

    Public Sub Render(data As Byte())
    End Sub

    Public Sub Render(html As String)
    End Sub

    Public Sub Render(html As String, uri As String, contentType As String)
    End Sub

    Public Sub ExecuteScript(script As String)
    End Sub

    ''' <summary>
    ''' There is no page history. Mono's WebBrowser calls Reload when a modal dialog disables its
    ''' window, so every member is there and does nothing.
    ''' </summary>
    Private Class NoNavigation
        Implements INavigation

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount

        Public Function Back() As Boolean Implements INavigation.Back
            Return False
        End Function

        Public Function Forward() As Boolean Implements INavigation.Forward
            Return False
        End Function

        Public Sub Home() Implements INavigation.Home
        End Sub

        Public Sub Reload() Implements INavigation.Reload
        End Sub

        Public Sub Reload(option1 As ReloadOption) Implements INavigation.Reload
        End Sub

        Public Sub [Stop]() Implements INavigation.Stop
        End Sub

        Public Sub Go(index As Integer) Implements INavigation.Go
        End Sub

        Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
        End Sub

        Public Sub Go(url As String) Implements INavigation.Go
        End Sub

        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
        End Sub
    End Class
End Class
