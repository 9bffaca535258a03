Imports System.Reflection

' Test helper: answers the message boxes and dialogs that the program opens while a test drives
' it, and reaches the forms' private members the way their own event handlers do.
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ' Answers a message box from its text; OK when not set.
    Public Answer As Func(Of String, DialogResult) = Function(text) DialogResult.OK
    ' Acts on any other form opened as a dialog; when not set, the dialog is cancelled.
    Public OnDialog As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New()
        timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                If f.DialogResult <> DialogResult.None Then Continue For
                Dim text As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                Messages.Add(text)
                f.DialogResult = Answer(text)
            ElseIf f.Modal AndAlso f.DialogResult = DialogResult.None AndAlso f.Visible Then
                OnDialog(f)
            End If
        Next
    End Sub

    ' Lets the form's message loop and the timer run for a while.
    Public Shared Sub Pump(ByVal milliseconds As Integer, Optional ByVal until As Func(Of Boolean) = Nothing)
        Dim stopAt As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < stopAt
            Application.DoEvents()
            If until IsNot Nothing AndAlso until() Then Exit Do
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub

    ' Calls a private method or event handler of a form.
    Public Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ' Reads a private field of a form.
    Public Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).GetValue(target)
    End Function
End Class

' Test helper: puts Form1 where the program is once the licence check has passed, doing what
' Form1_Load does after it, with the form's own members and the terminal the program asks.
Public Module Behind
    Public Function OpenForm1() As Form1
        Dim f As Form1 = Boomerang.My.MyProject.Forms.Form1
        RemoveHandler f.Load, AddressOf f.Form1_Load
        f.Show()
        Dim vp As Object = CreateObject("Viewpoint.ViewpointSrv")
        Dialogs.CallPrivate(f, "Refresh_Fields")
        vp.RetrieveCurrentPNR()
        Form1.objXmlPNR.LoadXml(vp.GetPNR())
        f.lblPNR.Text = Form1.objXmlPNR.GetElementsByTagName("RecLoc").Item(0).InnerText
        Dim fares As String = vp.GetStoredFare()
        If fares.Trim <> "No fares" Then Form1.objXmlFares.LoadXml(fares)
        Dialogs.CallPrivate(f, "Load_Passengers", Form1.objXmlPNR.GetElementsByTagName("LNameInfo").Count)
        Return f
    End Function
End Module

' Test helper: a web server on a free loopback port that answers every request with one status and
' body, and keeps each request's query. As a proxy it also takes requests for other hosts.
Public Class WebStub
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly Queries As New List(Of Specialized.NameValueCollection)
    Private ReadOnly listener As New Net.HttpListener

    Public Sub New(ByVal status As Integer, ByVal body As String)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Url.Replace("127.0.0.1", "+"))
        listener.Start()
        Dim serve As New Threading.Thread(Sub()
                                               Try
                                                   Do
                                                       Dim c As Net.HttpListenerContext = listener.GetContext()
                                                       SyncLock Queries
                                                           Queries.Add(c.Request.QueryString)
                                                       End SyncLock
                                                       Dim data As Byte() = Text.Encoding.UTF8.GetBytes(body)
                                                       c.Response.StatusCode = status
                                                       c.Response.ContentType = "text/xml; charset=utf-8"
                                                       c.Response.OutputStream.Write(data, 0, data.Length)
                                                       c.Response.Close()
                                                   Loop
                                               Catch ex As Exception ' listener stopped
                                               End Try
                                           End Sub) With {.IsBackground = True}
        serve.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
