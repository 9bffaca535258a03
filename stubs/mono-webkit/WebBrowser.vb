' Stand-in for the HTML engine that Mono's System.Windows.Forms.WebBrowser loads when
' MONO_BROWSER_ENGINE=webkit (assembly mono-webkit, type Mono.WebKit.WebBrowser). It keeps the page as
' an HtmlAgilityPack DOM (Dom.vb) and draws nothing; members the program does not reach throw NotSupportedException.
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit
    Public Class WebBrowser
        Implements IWebBrowser

        Private current As Page

        ' Called from the control's constructor: the control starts on an empty page.
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean Implements IWebBrowser.Load
            current = New Page(Me, "<html><head></head><body></body></html>")
            Return True
        End Function

        ' WinForms sets DocumentText as the OuterHTML of the page's root element, which lands here. The
        ' page is replaced and loads at once; LoadFinished makes WinForms mark the document ready (so
        ' WebBrowser.Document is no longer Nothing) and raise DocumentCompleted.
        Friend Sub Show(html As String)
            Show(New Page(Me, html))
        End Sub

        ' A reload shows the same page again.
        Friend Sub Show(page As Page)
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs("about:blank", ""))
            current = page
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs("about:blank"))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs("about:blank"))
        End Sub

        Public ReadOnly Property Document As IDocument Implements IWebBrowser.Document
            Get
                Return current
            End Get
        End Property

        ' Nothing is drawn, so size, focus and shutdown have nothing to do.
        Public Sub Resize(width As Integer, height As Integer) Implements IWebBrowser.Resize
        End Sub
        Public Sub FocusIn(focus As FocusOption) Implements IWebBrowser.FocusIn
        End Sub
        Public Sub NothingToDo() Implements IWebBrowser.FocusOut, IWebBrowser.Activate, IWebBrowser.Deactivate, IWebBrowser.Shutdown
        End Sub

        Public Event LoadStarted As LoadStartedEventHandler Implements IWebBrowser.LoadStarted
        Public Event LoadCommited As LoadCommitedEventHandler Implements IWebBrowser.LoadCommited
        Public Event LoadFinished As LoadFinishedEventHandler Implements IWebBrowser.LoadFinished

        ' Never raised: there is no input, script, network or security state to report.
        Public Event InputEvent As NodeEventHandler Implements IWebBrowser.KeyDown, IWebBrowser.KeyPress, IWebBrowser.KeyUp,
            IWebBrowser.MouseClick, IWebBrowser.MouseDoubleClick, IWebBrowser.MouseDown, IWebBrowser.MouseEnter,
            IWebBrowser.MouseLeave, IWebBrowser.MouseMove, IWebBrowser.MouseUp
        Public Event Focus As EventHandler Implements IWebBrowser.Focus
        Public Event Alert As AlertEventHandler Implements IWebBrowser.Alert
        Public Event ProgressChanged As ProgressChangedEventHandler Implements IWebBrowser.ProgressChanged
        Public Event StatusChanged As StatusChangedEventHandler Implements IWebBrowser.StatusChanged
        Public Event SecurityChanged As SecurityChangedEventHandler Implements IWebBrowser.SecurityChanged
        Public Event ContextMenuShown As ContextMenuEventHandler Implements IWebBrowser.ContextMenuShown
        Public Event NavigationRequested As NavigationRequestedEventHandler Implements IWebBrowser.NavigationRequested
        Public Event CreateNewWindow(sender As Object, e As CreateNewWindowEventArgs) Implements IWebBrowser.CreateNewWindow

        ' Not reached by the program.
        Private Sub Render(data As Byte()) Implements IWebBrowser.Render
            Throw New NotSupportedException()
        End Sub
        Private Sub Render(html As String) Implements IWebBrowser.Render, IWebBrowser.ExecuteScript
            Throw New NotSupportedException()
        End Sub
        Private Sub Render(html As String, uri As String, contentType As String) Implements IWebBrowser.Render
            Throw New NotSupportedException()
        End Sub
        Private ReadOnly Property Initialized As Boolean Implements IWebBrowser.Initialized
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        Private Property Offline As Boolean Implements IWebBrowser.Offline
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Boolean)
                Throw New NotSupportedException()
            End Set
        End Property
        Private ReadOnly Property Window As IWindow Implements IWebBrowser.Window
            Get
                Throw New NotSupportedException()
            End Get
        End Property
        ' WinForms reloads the page when the control is disabled or enabled (a modal dialog does both).
        Private ReadOnly Property Navigation As INavigation Implements IWebBrowser.Navigation
            Get
                Return New History(Me)
            End Get
        End Property
    End Class

    ' The page is set only through DocumentText, so there is no history to walk and a reload keeps it.
    Friend Class History
        Implements INavigation

        Private ReadOnly browser As WebBrowser

        Friend Sub New(ByVal browser As WebBrowser)
            Me.browser = browser
        End Sub

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack, INavigation.CanGoForward
            Get
                Return False
            End Get
        End Property
        Public Function Back() As Boolean Implements INavigation.Back, INavigation.Forward
            Return False
        End Function
        Public Sub Home() Implements INavigation.Home, INavigation.Stop
        End Sub
        Public Sub Reload() Implements INavigation.Reload
            browser.Show(CType(browser.Document, Page))
        End Sub
        Public Sub Reload(ByVal opt As ReloadOption) Implements INavigation.Reload
            Reload()
        End Sub
        Public Sub Go(ByVal index As Integer) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub
        Public Sub Go(ByVal index As Integer, ByVal relative As Boolean) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub
        Public Sub Go(ByVal url As String) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub
        Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Return 0
            End Get
        End Property
    End Class
End Namespace
