' Part of mono-webkit, the stand-in web view engine (see WebView.vb): the page's document and elements.

''' <summary>
''' A page read from HTML: its text with the tags stripped (block tags and br become line breaks),
''' every element by tag name with its attributes and the place in the text where its content
''' starts, the title and the style sheet text. html, head and body always exist.
''' </summary>
Friend Class DomDocument
    Inherits DomNode
    Implements IDocument

    Private Shared ReadOnly Token As New Regex("<!--.*?-->|<(/?)([A-Za-z][A-Za-z0-9]*)([^>]*)>|<[!?][^>]*>|[^<]+|<",
                                               RegexOptions.Singleline)
    Private Shared ReadOnly Spaces As New Regex("[ \t\r\n\f]+")
    ''' <summary>Tags that set their content apart by a blank line, and tags that start a line.</summary>
    Private Shared ReadOnly Paragraphs As String() = {"p", "h1", "h2", "h3", "h4", "h5", "h6", "ul", "ol", "dl", "table", "blockquote", "pre", "hr"}
    Private Shared ReadOnly Lines As String() = {"div", "li", "tr", "dt", "dd"}

    Friend ReadOnly View As WebView
    Friend ReadOnly Source As String
    Friend ReadOnly Text As String
    ''' <summary>
    ''' Every element read, in source order, with no parent or children: unlike a browser's DOM, no
    ''' tree is built.
    ''' </summary>
    Friend ReadOnly Elements As New List(Of DomElement)
    Private ReadOnly htmlElement, headElement, bodyElement As DomElement
    Private ReadOnly styleText As New StringBuilder
    Private ReadOnly titleText As New StringBuilder

    Friend Sub New(view As WebView, html As String)
        Me.View = view
        Source = html
        htmlElement = NewElement("html")
        headElement = NewElement("head")
        bodyElement = NewElement("body")
        Dim sb As New StringBuilder
        Dim breaks As Integer = 0
        Dim waiting As New List(Of DomElement)
        Dim rawTag As String = ""
        Dim inHead As Boolean = False
        For Each m As Match In Token.Matches(html)
            If m.Groups(2).Success Then
                Dim name As String = m.Groups(2).Value.ToLowerInvariant
                Dim closing As Boolean = m.Groups(1).Value = "/"
                If Array.IndexOf(Paragraphs, name) >= 0 Then
                    breaks = Math.Max(breaks, 2)
                ElseIf Array.IndexOf(Lines, name) >= 0 Then
                    breaks = Math.Max(breaks, 1)
                End If
                Select Case name
                    Case "br"
                        breaks += 1
                    Case "head"
                        inHead = Not closing
                    Case "style", "script", "title"
                        rawTag = If(closing, "", name)
                End Select
                If Not closing Then
                    Dim el As DomElement
                    Select Case name
                        Case "html" : el = htmlElement
                        Case "head" : el = headElement
                        Case "body" : el = bodyElement : inHead = False
                        Case Else : el = NewElement(name)
                    End Select
                    el.ReadAttributes(m.Groups(3).Value)
                    waiting.Add(el)
                End If
            Else
                Select Case rawTag
                    Case "style" : styleText.Append(m.Value)
                    Case "title" : titleText.Append(Net.WebUtility.HtmlDecode(m.Value))
                    Case ""
                        If inHead OrElse m.Value.StartsWith("<!") OrElse m.Value.StartsWith("<?") Then Continue For
                        Dim t As String = Net.WebUtility.HtmlDecode(Spaces.Replace(m.Value, " "))
                        Dim lineStart As Boolean = sb.Length = 0 OrElse breaks > 0 OrElse sb(sb.Length - 1) = ControlChars.Lf OrElse sb(sb.Length - 1) = " "c
                        If lineStart Then t = t.TrimStart(" "c)
                        If t = "" Then Continue For
                        If breaks > 0 And sb.Length > 0 Then
                            While sb(sb.Length - 1) = " "c : sb.Length -= 1 : End While
                            For i As Integer = 1 To breaks : sb.Append(vbCrLf) : Next
                        End If
                        breaks = 0
                        For Each el As DomElement In waiting
                            el.TextIndex = sb.Length
                        Next
                        waiting.Clear()
                        sb.Append(t)
                End Select
            End If
        Next
        For Each el As DomElement In waiting
            el.TextIndex = sb.Length
        Next
        Text = sb.ToString
    End Sub

    Private Function NewElement(name As String) As DomElement
        Dim el As New DomElement(Me, name)
        Elements.Add(el)
        Return el
    End Function

    ''' <summary>The font the page's style sheet gives (font-family, font-size in pt), else the control's.</summary>
    Friend Function PageFont(controlFont As Font) As Font
        Dim family As Match = Regex.Match(styleText.ToString, "font-family\s*:\s*([^;}]+)")
        Dim size As Match = Regex.Match(styleText.ToString, "font-size\s*:\s*([0-9.]+)pt")
        Dim name As String = If(family.Success, family.Groups(1).Value.Split(","c)(0).Trim(" "c, """"c, "'"c), controlFont.Name)
        Dim points As Single = If(size.Success, CSng(Val(size.Groups(1).Value)), controlFont.SizeInPoints)
        Try
            Return New Font(name, points)
        Catch ex As ArgumentException
            Return controlFont
        End Try
    End Function

    Private Function ByTagName(name As String) As IElementCollection
        Dim list As New ElementList
        For Each el As DomElement In Elements
            If name = "*" OrElse String.Equals(el.TagName, name, StringComparison.OrdinalIgnoreCase) Then list.Add(el)
        Next
        Return list
    End Function

    Private Function LinksOrAnchors(attribute As String) As IElementCollection
        Dim list As New ElementList
        For Each el As DomElement In Elements
            ' Only A elements count here; the DOM's links collection also holds AREA elements with
            ' an href.
            If el.TagName = "A" AndAlso el.HasAttribute(attribute) Then list.Add(el)
        Next
        Return list
    End Function

    Public Function GetElementsByTagName(name As String) As IElementCollection Implements IDocument.GetElementsByTagName
        Return ByTagName(name)
    End Function

    Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
        For Each el As DomElement In Elements
            If el.GetAttribute("id") = id Then Return el
        Next
        Return Nothing
    End Function

    Public ReadOnly Property Body As IElement Implements IDocument.Body
        Get
            Return bodyElement
        End Get
    End Property

    Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
        Get
            Return htmlElement
        End Get
    End Property

    Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Get
            Return LinksOrAnchors("href")
        End Get
    End Property

    Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Get
            Return LinksOrAnchors("name")
        End Get
    End Property

    ''' <summary>
    ''' Setting the title is ignored, unlike the DOM, where it changes the page's title.
    ''' </summary>
    Public Property Title As String Implements IDocument.Title
        Get
            Return titleText.ToString
        End Get
        Set(value As String)
        End Set
    End Property

    Public ReadOnly Property Url As String Implements IDocument.Url
        Get
            ' Always about:blank, whatever page was loaded.
            Return "about:blank"
        End Get
    End Property

    ' Members no caller of this stand-in uses.
    Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
    Public ReadOnly Property Active As IElement Implements IDocument.Active
    Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
    Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
    Public Property Background As String Implements IDocument.Background
    Public Property BackColor As String Implements IDocument.BackColor
    Public Property Charset As String Implements IDocument.Charset
    Public Property Cookie As String Implements IDocument.Cookie
    Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
    Public ReadOnly Property Domain As String Implements IDocument.Domain
    Public Property ForeColor As String Implements IDocument.ForeColor
    Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
    Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
    Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
    Public Property LinkColor As String Implements IDocument.LinkColor
    Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
    Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
    Public ReadOnly Property Window As IWindow Implements IDocument.Window

    ''' <summary>
    ''' Returns Nothing, where the DOM creates a new attribute; CreateElement likewise creates
    ''' nothing.
    ''' </summary>
    Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
        Return Nothing
    End Function

    Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
        Return Nothing
    End Function

    ''' <summary>
    ''' Always Nothing, where a browser returns the element at that point.
    ''' </summary>
    Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
        Return Nothing
    End Function

    ''' <summary>
    ''' Write adds nothing to the page, and InvokeScript runs nothing and returns Nothing.
    ''' </summary>
    Public Sub Write(text As String) Implements IDocument.Write
    End Sub

    Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
        Return Nothing
    End Function

    Private Function DocumentHash() As Integer Implements IDocument.GetHashCode
        Return GetHashCode()
    End Function
End Class

''' <summary>
''' An element of the page. The document element's OuterHTML loads a new page; body gives the page's
''' scroll rectangle; any element scrolls the page to where its content starts.
''' </summary>
Friend Class DomElement
    Inherits DomNode
    Implements IElement

    Private Shared ReadOnly AttributePattern As New Regex("([^\s=/""']+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s""'>]+)))?")
    Private ReadOnly dom As DomDocument
    Private ReadOnly attributeValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Friend TextIndex As Integer

    Friend Sub New(document As DomDocument, name As String)
        dom = document
        TagName = name.ToUpperInvariant
    End Sub

    Friend Sub ReadAttributes(text As String)
        For Each m As Match In AttributePattern.Matches(text)
            Dim value As String = m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value
            attributeValues(m.Groups(1).Value) = Net.WebUtility.HtmlDecode(value)
        Next
    End Sub

    Public ReadOnly Property TagName As String Implements IElement.TagName

    Private ReadOnly Property IsBody As Boolean
        Get
            Return dom.Body Is Me
        End Get
    End Property

    Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
        Dim value As String = Nothing
        If attributeValues.TryGetValue(name, value) Then Return value
        ' A missing attribute gives an empty string here, where the DOM's getAttribute gives null.
        Return ""
    End Function

    Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
        Return attributeValues.ContainsKey(name)
    End Function

    Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
        attributeValues(name) = value
    End Sub

    ''' <summary>Scrolls the page so that this element's content starts at the top of the view.</summary>
    Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
        ' alignWithTop is ignored: the content start always goes to the top, where the DOM with
        ' false aligns the element's bottom with the view's bottom.
        dom.View.Page.ScrollTop = dom.View.Page.TextTop(TextIndex)
    End Sub

    Public Property OuterHTML As String Implements IElement.OuterHTML
        Get
            ' Only the document element gives markup, the HTML as loaded; others give an empty
            ' string, where a browser gives each element's markup.
            Return If(dom.DocumentElement Is Me, dom.Source, "")
        End Get
        Set(value As String)
            If dom.DocumentElement Is Me Then dom.View.LoadHtml(value)
        End Set
    End Property

    Public Property InnerText As String Implements IElement.InnerText
        Get
            ' Only body gives text, the whole page's; others give an empty string and the setter
            ' does nothing, unlike the DOM.
            Return If(IsBody, dom.Text, "")
        End Get
        Set(value As String)
        End Set
    End Property

    Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Get
            ' Scroll sizes and ScrollTop are nonzero only on body; on any other element they stay
            ' 0 and setting ScrollTop does nothing.
            Return If(IsBody, dom.View.Page.ContentWidth, 0)
        End Get
    End Property

    Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Get
            Return If(IsBody, dom.View.Page.ContentHeight, 0)
        End Get
    End Property

    Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Get
            Return If(IsBody, dom.View.Page.ScrollTop, 0)
        End Get
        Set(value As Integer)
            If IsBody Then dom.View.Page.ScrollTop = value
        End Set
    End Property

    Public Property ScrollLeft As Integer Implements IElement.ScrollLeft

    Public Function GetElementsByTagName(name As String) As IElementCollection Implements IElement.GetElementsByTagName
        ' Only body and the document element search, and both search the whole page; others give
        ' an empty list, where the DOM gives their descendants.
        Return If(IsBody OrElse dom.DocumentElement Is Me, dom.GetElementsByTagName(name), New ElementList)
    End Function

    ' Members no caller of this stand-in uses.
    Public ReadOnly Property All As IElementCollection Implements IElement.All
    ''' <summary>
    ''' These give Nothing, 0 or False, and what is set has no effect on the page.
    ''' </summary>
    Public ReadOnly Property Children As IElementCollection Implements IElement.Children
    Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
    Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
    Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
    Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
    Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
    Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
    Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
    Public Property InnerHTML As String Implements IElement.InnerHTML
    Public Property OuterText As String Implements IElement.OuterText
    Public Property Style As String Implements IElement.Style
    Public Property TabIndex As Integer Implements IElement.TabIndex
    Public Property Disabled As Boolean Implements IElement.Disabled
    Public ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream

    Private Function AppendElement(child As IElement) As IElement Implements IElement.AppendChild
        Return Nothing
    End Function

    Public Sub Blur() Implements IElement.Blur
    End Sub

    Public Sub Focus() Implements IElement.Focus
    End Sub

    Private Function ElementHash() As Integer Implements IElement.GetHashCode
        Return GetHashCode()
    End Function
End Class

''' <summary>The members every node has; none of them is used through this stand-in.</summary>
Friend Class DomNode
    Implements INode

    ''' <summary>
    ''' None of these events is ever raised here.
    ''' </summary>
    Public Event Click As NodeEventHandler Implements INode.Click
    Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
    Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
    Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
    Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
    Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
    Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
    Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
    Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
    Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
    Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
    Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
    Public Event OnBlur As NodeEventHandler Implements INode.OnBlur

    Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
    Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
    Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
    Public ReadOnly Property LastChild As INode Implements INode.LastChild
    Public ReadOnly Property LocalName As String Implements INode.LocalName
    Public ReadOnly Property [Next] As INode Implements INode.Next
    Public ReadOnly Property Owner As IDocument Implements INode.Owner
    Public ReadOnly Property Parent As INode Implements INode.Parent
    Public ReadOnly Property Previous As INode Implements INode.Previous
    Public ReadOnly Property Type As NodeType Implements INode.Type
    Public Property Value As String Implements INode.Value
    Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject

    ''' <summary>
    ''' The tree-changing methods return Nothing and change nothing, since no tree is kept.
    ''' </summary>
    Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
        Return Nothing
    End Function

    Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
        Return Nothing
    End Function

    Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
        Return Nothing
    End Function

    Public Function AppendChild(child As INode) As INode Implements INode.AppendChild
        Return Nothing
    End Function

    ''' <summary>
    ''' FireEvent and the handler methods do nothing; handlers attached are never called.
    ''' </summary>
    Public Sub FireEvent(eventName As String) Implements INode.FireEvent
    End Sub

    Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler
    End Sub

    Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler
    End Sub

    Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler
    End Sub

    Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler
    End Sub

    Private Function NodeHash() As Integer Implements INode.GetHashCode
        Return GetHashCode()
    End Function

    Private Function NodeEquals(obj As Object) As Boolean Implements INode.Equals
        Return Equals(obj)
    End Function
End Class

''' <summary>A list of elements, as GetElementsByTagName and Links return it.</summary>
Friend Class ElementList
    Inherits List(Of IElement)
    Implements IElementCollection

    Private Property NodeItem(index As Integer) As INode Implements INodeList.Item
        Get
            Return Me(index)
        End Get
        Set(value As INode)
            Me(index) = CType(value, IElement)
        End Set
    End Property

    Private Property ElementItem(index As Integer) As IElement Implements IElementCollection.Item
        Get
            Return Me(index)
        End Get
        Set(value As IElement)
            Me(index) = value
        End Set
    End Property

    Private Function ListHash() As Integer Implements INodeList.GetHashCode, IElementCollection.GetHashCode
        Return GetHashCode()
    End Function
End Class
