Imports NUnit.Framework

<TestFixture()> _
Public Class StartTests

    <Test()> _
    Public Sub Start_LicenceCheckRefusesAndClosesForm1()
        Using d As New Dialogs()
            ' The project's default Form1 instance is used, the same one the application itself
            ' would show.
            Dim f As Form1 = Boomerang.My.MyProject.Forms.Form1
            f.Show()
            Dialogs.Pump(3000, Function() f.IsDisposed)
            ' Exactly one captured message must match, so any extra or missing dialog fails the
            ' test.
            Assert.AreEqual({"Your GTID is not verified or you may need to sign-in again."}, d.Messages.ToArray())
            Assert.IsTrue(f.IsDisposed)
        End Using
    End Sub

End Class
