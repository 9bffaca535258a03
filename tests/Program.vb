Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces

' Runs the tests of this assembly in this process, so that Application.StartupPath is the
' folder that holds Boomerang.exe and the files it reads, and ends with "N passed, N failed".
Module Program

    ' NUnit captures Console while a test runs; the report goes to the real standard output.
    Private ReadOnly Out As IO.TextWriter = Console.Out

    Private Class Listener
        Implements ITestListener

        Public Sub TestStarted(ByVal test As ITest) Implements ITestListener.TestStarted
        End Sub

        Public Sub TestFinished(ByVal result As ITestResult) Implements ITestListener.TestFinished
            If Not result.HasChildren Then
                If Not String.IsNullOrEmpty(result.Output) Then Out.Write(result.Output)
                Out.WriteLine(result.ResultState.Status.ToString() & ": " & result.FullName & If(String.IsNullOrEmpty(result.Message), "", " - " & result.Message))
            ElseIf Not String.IsNullOrEmpty(result.Message) Then
                Out.WriteLine(result.FullName & ": " & result.Message)
            End If
            If result.ResultState.Status = TestStatus.Failed AndAlso Not String.IsNullOrEmpty(result.StackTrace) Then Out.WriteLine(result.StackTrace)
        End Sub

        Public Sub TestOutput(ByVal output As TestOutput) Implements ITestListener.TestOutput
            Out.Write(output.Text)
        End Sub

        Public Sub SendMessage(ByVal message As TestMessage) Implements ITestListener.SendMessage
        End Sub
    End Class

    <STAThread()> _
    Function Main(ByVal args As String()) As Integer
        Dim runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        Dim settings As New Dictionary(Of String, Object)
        settings("NumberOfTestWorkers") = 0
        runner.Load(GetType(Program).Assembly, settings)
        Dim filter As ITestFilter = NUnit.Framework.Internal.TestFilter.Empty
        If args.Length > 0 Then filter = NUnit.Framework.Internal.TestFilter.FromXml(TNode.FromXml("<filter><test re='1'>" & args(0) & "</test></filter>"))
        Dim result As ITestResult = runner.Run(New Listener(), filter)
        If Environment.GetEnvironmentVariable("TEST_XML") IsNot Nothing Then Console.WriteLine(result.ToXml(True).OuterXml)
        Console.WriteLine(result.PassCount & " passed, " & result.FailCount & " failed")
        ' The program's own background threads (ads, versions) would keep the process alive.
        Environment.Exit(If(result.FailCount = 0, 0, 1))
        Return 0
    End Function

End Module
