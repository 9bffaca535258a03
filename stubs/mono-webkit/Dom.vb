' Stand-in DOM of the mono-webkit engine: the page, its elements and element lists, each over an
' HtmlAgilityPack node. Mono's HtmlDocument, HtmlElement and HtmlElementCollection wrap these; the
' members they call for our program work on the DOM, the rest throw NotSupportedException.
Imports System.Net
Imports HtmlAgilityPack
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit
    Friend Class Node
        Implements INode

        Friend Page As Page
        Friend ReadOnly N As HtmlNode

        Friend Sub New(page As Page, n As HtmlNode)
            Me.Page = page
            Me.N = n
        End Sub

        ' Wrappers are made anew on each call, so two are the same node when they wrap the same node.
        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return TypeOf obj Is Node AndAlso CType(obj, Node).N Is N
        End Function
        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
            Return N.GetHashCode()
        End Function

        ' The elements under top (and top itself if withSelf) whose tag is tagName ("" for all), in page order.
        Friend Function Elements(top As HtmlNode, withSelf As Boolean, Optional tagName As String = "") As ElementList
            Dim list As New ElementList()
            ' The list is filled once here, so it is a snapshot; a standard DOM
            ' getElementsByTagName gives a live collection that follows later changes to the page.
            For Each x In If(withSelf, top.DescendantsAndSelf(), top.Descendants())
                If x.NodeType = HtmlNodeType.Element AndAlso (tagName = "" OrElse String.Equals(x.Name, tagName, StringComparison.OrdinalIgnoreCase)) Then list.Add(New Element(Page, x))
            Next
            Return list
        End Function

        ' Not reached by the program.
        Private Function NoChange(a As INode, b As INode) As INode Implements INode.InsertBefore, INode.ReplaceChild
            ' InsertBefore, ReplaceChild, RemoveChild and AppendChild all throw here, where a DOM
            ' engine would edit the tree.
            Throw New NotSupportedException()
        End Function
        Private Function NoChange(a As INode) As INode Implements INode.RemoveChild, INode.AppendChild
            Throw New NotSupportedException()
        End Function
        Private Sub FireEvent(eventName As String) Implements INode.FireEvent
            Throw New NotSupportedException()
        End Sub
        Private Sub NoHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler, INode.DetachEventHandler
            Throw New NotSupportedException()
        End Sub
        Private Sub NoHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler, INode.DetachEventHandler
            Throw New NotSupportedException()
        End Sub
        Private ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Relative As INode Implements INode.FirstChild, INode.LastChild, INode.Next, INode.Parent, INode.Previous
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Type As NodeType Implements INode.Type
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Property Value As String Implements INode.Value
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ''' <summary>
        ''' No code here raises this event, so handlers added for Click, KeyDown, MouseMove and the
        ''' rest are never called, unlike a browser, which fires them on user input.
        ''' </summary>
        Private Event NodeEvent As NodeEventHandler Implements INode.Click, INode.DoubleClick, INode.KeyDown, INode.KeyPress,
            INode.KeyUp, INode.MouseDown, INode.MouseEnter, INode.MouseLeave, INode.MouseMove, INode.MouseOver, INode.MouseUp,
            INode.OnFocus, INode.OnBlur
    End Class

    ' The page (document). Root is its <html> element, whose OuterHTML WinForms reads and sets as DocumentText.
    Friend Class Page
        Inherits Node
        Implements IDocument

        Friend ReadOnly Browser As WebBrowser
        Friend ReadOnly Root As HtmlNode

        Friend Sub New(browser As WebBrowser, html As String)
            MyBase.New(Nothing, Parse(html))
            Page = Me
            Me.Browser = browser
            Root = If(N.Element("html"), N)
        End Sub

        Private Shared Function Parse(html As String) As HtmlNode
            Dim parsed As New HtmlDocument()
            parsed.LoadHtml(html)
            Return parsed.DocumentNode
        End Function

        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return New Element(Me, Root)
            End Get
        End Property

        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Dim found = N.Descendants().FirstOrDefault(Function(x) x.NodeType = HtmlNodeType.Element AndAlso x.Id = id)
            Return If(found Is Nothing, Nothing, New Element(Me, found))
        End Function

        Public Function GetElementsByTagName(tagName As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return Elements(N, False, tagName)
        End Function

        Private Function PageHash() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function

        ' Not reached by the program.
        Private Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw New NotSupportedException()
        End Function
        Private Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Throw New NotSupportedException()
        End Function
        Private Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Throw New NotSupportedException()
        End Function
        Private Sub Write(text As String) Implements IDocument.Write
            Throw New NotSupportedException()
        End Sub
        Private Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            Throw New NotSupportedException()
        End Function
        ''' <summary>
        ''' Body and Active throw in this stub, while a real document gives its body element and the
        ''' focused element.
        ''' </summary>
        Private ReadOnly Property SomeElement As IElement Implements IDocument.Active, IDocument.Body
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ''' <summary>
        ''' Anchors, Forms, Images, Links and Applets throw here instead of listing those elements,
        ''' so callers can only reach them through GetElementsByTagName or All.
        ''' </summary>
        Private ReadOnly Property SomeElements As IElementCollection Implements IDocument.Anchors, IDocument.Applets, IDocument.Forms, IDocument.Images, IDocument.Links
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ''' <summary>
        ''' Title, Cookie, Charset and the colour settings can be neither read nor set in this stub,
        ''' unlike a real document.
        ''' </summary>
        Private Property Setting As String Implements IDocument.ActiveLinkColor, IDocument.Background, IDocument.BackColor, IDocument.Charset,
            IDocument.Cookie, IDocument.ForeColor, IDocument.LinkColor, IDocument.Title, IDocument.VisitedLinkColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property Address As String Implements IDocument.Domain, IDocument.Url
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Event LoadStopped As EventHandler Implements IDocument.LoadStopped
    End Class

    Friend Class Element
        Inherits Node
        Implements IElement

        Friend Sub New(page As Page, n As HtmlNode)
            MyBase.New(page, n)
        End Sub

        ' Set on the page's root this replaces the whole page (DocumentText); on any other element the
        ' parsed HTML takes the element's place.
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                Return N.OuterHtml
            End Get
            Set(value As String)
                If N Is Page.Root Then
                    Page.Browser.Show(value)
                    Return
                End If
                Dim parsed As New HtmlDocument()
                parsed.LoadHtml(value)
                For Each x In parsed.DocumentNode.ChildNodes.ToList()
                    N.ParentNode.InsertBefore(x, N)
                Next
                N.Remove()
            End Set
        End Property

        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return HtmlEntity.DeEntitize(N.InnerText)
            End Get
            Set(value As String)
                N.RemoveAllChildren()
                N.AppendChild(N.OwnerDocument.CreateTextNode(WebUtility.HtmlEncode(value)))
            End Set
        End Property

        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            Return N.GetAttributeValue(name, "")
        End Function

        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            N.SetAttributeValue(name, value)
        End Sub

        ' Mono's HtmlDocument.All is the root's All; as in a browser it starts with the <html> element.
        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Return Elements(N, N Is Page.Root)
            End Get
        End Property

        Public Function GetElementsByTagName(tagName As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return Elements(N, False, tagName)
        End Function

        Private Function ElementHash() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function

        ' Not reached by the program.
        Private Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            Throw New NotSupportedException()
        End Function
        Private Sub NoFocus() Implements IElement.Blur, IElement.Focus
            Throw New NotSupportedException()
        End Sub
        Private Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Throw New NotSupportedException()
        End Function
        Private Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
            Throw New NotSupportedException()
        End Sub
        Private ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ''' <summary>
        ''' No layout is computed in this stub, so every size and offset read throws instead of
        ''' giving pixels.
        ''' </summary>
        Private ReadOnly Property Measure As Integer Implements IElement.ClientWidth, IElement.ClientHeight, IElement.ScrollHeight,
            IElement.ScrollWidth, IElement.OffsetHeight, IElement.OffsetWidth, IElement.OffsetLeft, IElement.OffsetTop
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Property Position As Integer Implements IElement.ScrollLeft, IElement.ScrollTop, IElement.TabIndex
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Integer)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Property OtherText As String Implements IElement.InnerHTML, IElement.OuterText, IElement.Style
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Property Disabled As Boolean Implements IElement.Disabled
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Boolean)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
            Get
                Throw New NotSupportedException()
            End Get
        End Property
    End Class

    ' WinForms copies an element list by enumerating it (ArrayList does that part).
    Friend Class ElementList
        Inherits ArrayList
        Implements IElementCollection

        Private Function ListHash() As Integer Implements INodeList.GetHashCode, IElementCollection.GetHashCode
            Return GetHashCode()
        End Function

        ' Not reached by the program.
        Private Property NodeItem(index As Integer) As INode Implements INodeList.Item
            Get
                ' Indexing the list through INodeList.Item or IElementCollection.Item throws here,
                ' unlike a DOM collection; only enumeration and the ArrayList members work.
                Throw New NotSupportedException()
            End Get
            Set(value As INode)
                Throw New NotSupportedException()
            End Set
        End Property
        Private Property ElementItem(index As Integer) As IElement Implements IElementCollection.Item
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As IElement)
                Throw New NotSupportedException()
            End Set
        End Property
    End Class
End Namespace
