Imports NUnit.Framework
Imports System.IO
Imports System.Xml
Imports Boomerang.Common
Imports P = Boomerang.My.MyProject

' Settings, terms, about, auto-update, ads, installer, splash screen.
<TestFixture()> _
Public Class OptionsTests
    ''' <summary>
    ''' Folder beside the running exe that holds the settings and air-class XML files; Keep, Restore
    ''' and most asserts read or write the files through this path.
    ''' </summary>
    Shared ReadOnly DL As String = Application.StartupPath & "/Database_Layer/"
    Shared ReadOnly Tmp As String = Path.GetTempPath()
    ''' <summary>
    ''' Text of each guarded file as it was before the current test, keyed by file name; each SetUp
    ''' overwrites the entries, so Restore always writes back the pre-test contents.
    ''' </summary>
    Dim kept As New Dictionary(Of String, String)

    ' Other tests read the settings and air class files beside the exe: put them back after each test.
    <SetUp()> Public Sub Keep()
        ' Reading throws if either file is missing, so a test fails in SetUp before it can change
        ' anything.
        For Each n In {"Boomerang_UserSettings.xml", "AirClass.xml"}
            kept(n) = File.ReadAllText(DL & n)
        Next
    End Sub

    <TearDown()> Public Sub Restore()
        For Each kv In kept
            ' Files are restored even when the test failed, because TearDown runs after a failing
            ' test as well.
            File.WriteAllText(DL & kv.Key, kv.Value)
        Next
        ' With both flags cleared, the next reader loads the restored files from disk; tests clear
        ' the same flags themselves before reopening Settings to see what was saved.
        flgUserSettings = False : flgAirClass = False
        ' Dropping the default instance makes the next P.Forms.Form1 access build a new form, so
        ' state from one test does not leak into the next.
        P.Forms.Form1 = Nothing
    End Sub

    ' Form1 behind the licence check, no booking loaded.
    Shared Function Open() As Form1
        Dim f As New Form1()
        ' The Load handler is detached before Show, so Show opens the form without running
        ' Form1_Load.
        RemoveHandler f.Load, AddressOf f.Form1_Load
        f.Show()
        Return f
    End Function

    Shared Function Doc(file As String) As XmlDocument
        ' Each call parses the file from disk again, so an assert sees what the program last wrote
        ' rather than a copy held in memory.
        Doc = New XmlDocument : Doc.Load(file)
    End Function

    ' Clicks a toolbar button; act runs on the dialog it opens from a timer of its own, so that
    ' the dialogs' timer answers the message boxes act brings up.
    Shared Sub Click(ts As ToolStrip, d As Dialogs, name As String, Optional act As Action(Of Form) = Nothing)
        ' Only the first dialog raised after the click gets act; later dialogs are left to the
        ' Dialogs helper alone.
        Dim seen As Boolean
        d.OnDialog = Sub(g)
            If seen Then Return
            seen = True
            ' The 10 ms timer ticks once the dialog's own modal loop is running, so act executes
            ' inside that loop rather than in the OnDialog callback.
            Dim t As New Timer With {.Interval = 10}
            AddHandler t.Tick, Sub()
                ' Stopped first so the tick body runs exactly once.
                t.Stop()
                If act IsNot Nothing Then act(g)
                ' If act left the dialog open, setting DialogResult ends its modal loop, so the
                ' handler invoked below returns and the test can go on.
                If Not g.IsDisposed AndAlso g.Visible Then g.DialogResult = DialogResult.Cancel
            End Sub
            t.Start()
        End Sub
        ' The private toolbar handler is called directly with event args naming the button, which
        ' is what a real click on that item would pass.
        Dialogs.CallPrivate(ts.FindForm(), "ToolStrip1_ItemClicked", ts, New ToolStripItemClickedEventArgs(ts.Items(name)))
    End Sub

    <Test()> Public Sub Settings_SavedFromForm1_ComeBack_AndAreUsed()
        Using d As New Dialogs()
            Dim f = Open()
            Click(f.ToolStrip1, d, "btnSettings", Sub(g)
                Dim s = CType(g, Settings)
                s.txtAgentName.Text = "Lahore Travels" : s.rbPcs.Checked = True : s.txtPCs.Value = 3
                s.txtPSFAmount.Value = 5 : s.rbOutlook.Checked = True : s.chkSSLEnabled.Checked = True
                s.chkEmailPassword.Checked = True : s.txtEmailPwd.Text = "s3cret" : s.txtConfEmailPwd.Text = "s3cret"
                ' Save is reached through the Settings form's own toolbar handler, the same path
                ' the Form1 test uses, not through a method call.
                Dialogs.CallPrivate(s, "ToolStrip1_ItemClicked", s.ToolStrip1, New ToolStripItemClickedEventArgs(s.ToolStrip1.Items("btnSave")))
            End Sub)
            Assert.That(d.Messages, Has.Member("Settings saved."))
            ' Form1 picks up the amount just saved: PSF 5 comes back from Return_PSF as the string
            ' "5".
            Assert.AreEqual("5", Dialogs.CallPrivate(f, "Return_PSF"))
            ' Forces the settings file to be read again, so the new Settings below shows what was
            ' written to disk.
            flgUserSettings = False
            Dim r As New Settings()
            r.Show()
            ' The booleans join as "True", so the expected string reads: name, rbPcs on, 3 PCs,
            ' PSF 5, Outlook on, SSL on, password.
            Assert.AreEqual("Lahore Travels|True|3|5|True|True|s3cret", String.Join("|", r.txtAgentName.Text, r.rbPcs.Checked, r.txtPCs.Text,
                            r.txtPSFAmount.Text, r.rbOutlook.Checked, r.chkSSLEnabled.Checked, r.txtEmailPwd.Text))
            r.Close() : f.Close()
        End Using
    End Sub

    <Test()> Public Sub Settings_AirlinePSF_GoesToTheAirClassFile()
        Using d As New Dialogs()
            Dim s As New Settings()
            s.Show()
            s.chkAirlinePSF.Checked = True
            s.ddlAirline.SelectedItem = "PK"
            s.txtPSFAmount.Value = 7
            ' Save_Record is called directly, bypassing the toolbar and its message.
            Dialogs.CallPrivate(s, "Save_Record")
            Dim ac = Doc(DL & "AirClass.xml")
            ' The airline PSF of 7 lands on PK class Y, while PK class C keeps commission 0 and
            ' the general PSF flag in the settings file is 0.
            Assert.AreEqual("7", ac.SelectSingleNode("//ITEM[CXR='PK'][CLASS='Y']/COMMISSION").InnerText)
            Assert.AreEqual("0", ac.SelectSingleNode("//ITEM[CXR='PK'][CLASS='C']/COMMISSION").InnerText)
            Assert.AreEqual("0", Doc(DL & "Boomerang_UserSettings.xml").SelectSingleNode("//Commission/@GeneralPSFFlag").Value)
            ' Both files are reloaded, so the reopened form shows the values from disk.
            flgUserSettings = False : flgAirClass = False
            s = New Settings()
            s.Show()
            ' Selecting PK again is what fills the check box and amount from the air-class data.
            s.ddlAirline.SelectedItem = "PK"
            Assert.IsTrue(s.chkAirlinePSF.Checked)
            Assert.AreEqual("7", s.txtPSFAmount.Text)
            s.Close()
        End Using
    End Sub

    <Test()> Public Sub AirClasses_AddRefusesDuplicates_DeleteRemoves()
        Using d As New Dialogs()
            Dim s As New Settings()
            s.Show()
            ' The air-class entry controls live on this tab, so it is selected before the buttons
            ' are used.
            s.tbSettings.SelectedTab = s.C1DockingTabPage5
            For Each row In {"EK|F|First", "EK|F|First", "PK|Y|Economy", "EK||First"}
                s.btnAddAirData.PerformClick()
                Dim p = row.Split("|"c)
                s.txtAirlineInfo.Text = p(0) : s.txtClassCode.Text = p(1) : s.txtClassName.Text = p(2)
                s.btnSaveAirData.PerformClick()
                ' Cancel after every save resets the entry state before the next Add.
                s.btnCancelAirData.PerformClick()
            Next
            Assert.AreEqual({"Airline settings saved.", "Airline with specified class already exists.", "Airline with specified class already exists.", "Airline and/or class code missing."}, d.Messages)
            ' The class name typed for EK/F is stored as its PARENTCLASS.
            Assert.AreEqual("First", Doc(DL & "AirClass.xml").SelectSingleNode("//ITEM[CXR='EK'][CLASS='F']/PARENTCLASS").InnerText)
            s.Close()
            s = New Settings()
            s.Show()
            s.tbSettings.SelectedTab = s.C1DockingTabPage5
            ' A fresh form reloads the file; the record to delete is picked by airline and class
            ' text.
            s.ddlAirlineInfo.Text = "EK" : s.ddlClassCode.Text = "F"
            s.btnDeleteAirData.PerformClick()
            Assert.AreEqual("Record deleted!", d.Messages.Last())
            ' The delete reaches the file on disk, not only the form's grid.
            Assert.IsNull(Doc(DL & "AirClass.xml").SelectSingleNode("//ITEM[CXR='EK'][CLASS='F']"))
            s.Close()
        End Using
    End Sub

    <Test()> Public Sub Terms_SavedAsHtmlOnForm1_ShownAgain_Reset()
        ' Uses the default Form1 instance from My.Forms, which Restore clears after the test.
        Dim f = P.Forms.Form1
        Dialogs.CallPrivate(f, "btnTermsCondition_Click", Nothing, EventArgs.Empty)
        Dim t = P.Forms.TermsAndConditions
        ' Saving with empty text must leave the dialog open.
        t.btnSave.PerformClick()
        Assert.IsTrue(t.Visible, "empty terms keep the dialog open")
        t.txtTermsAndConditions.Text = "Refunds within 30 days!" & vbLf & "No name changes."
        t.btnSave.PerformClick()
        Assert.IsFalse(t.Visible)
        ' Each line gets "<br />" appended, the last one included, so two lines give "A<br />B<br
        ' />"; CR and LF are stripped so only the markup is compared.
        Assert.AreEqual("Refunds within 30 days!<br />No name changes.<br />", f.Terms_Of_Service.Replace(vbCr, "").Replace(vbLf, ""))
        Dialogs.CallPrivate(f, "btnTermsCondition_Click", Nothing, EventArgs.Empty)
        t = P.Forms.TermsAndConditions
        ' On reopening, the stored HTML is turned back into the two lines; StartWith and EndWith
        ' ignore the line break between them.
        Assert.That(t.txtTermsAndConditions.Text, Does.StartWith("Refunds within 30 days!").And.EndWith("No name changes."))
        t.btnReset.PerformClick()
        Assert.AreEqual("", f.Terms_Of_Service)
        t.Close()
    End Sub

    <Test()> Public Sub About_ShowsVersion_AndTrialDaysWhenTrial()
        Dim texts As New List(Of String)
        Using d As New Dialogs()
            Dim f = Open()
            ' The expiry is ten days after the server date, which is the count the trial message
            ' is expected to show.
            ServerDate = #1/1/2026# : ExpiryDate = #1/11/2026#
            ' One run with the trial flag off ("0"), one with it on ("1"); each run appends one
            ' entry to texts.
            For Each trial In {"0", "1"}
                Boomerang.My.MySettings.Default.TrialFlag = trial
                Click(f.ToolStrip1, d, "btnAbout", Sub(g)
                    Dim a = CType(g, frmAbout)
                    texts.Add(a.Label2.Text & "|" & a.lblTrial.Text.Replace(vbNewLine, " "))
                End Sub)
            Next
            ' Put back to "0" so later tests do not run as a trial.
            Boomerang.My.MySettings.Default.TrialFlag = "0"
            f.Close()
            Dim v = GetType(Form1).Assembly.GetName().Version.ToString()
            ' Label2 shows the assembly version in both runs; the trial line is empty unless the
            ' flag is "1".
            Assert.AreEqual({v & "|", v & "|Your trial version will expire in 10 days."}, texts)
        End Using
    End Sub

    <Test()> Public Sub Update_NewerAppVersion_IsOfferedAndDownloaded()
        ' A new, empty download folder each run, so the file checks below cannot see leftovers.
        Dim dir = Tmp & "opt-updates", shown = ""
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Using d As New Dialogs()
            Dim f = Open()
            ' Records the name of each dialog that opens and closes it at once.
            d.OnDialog = Sub(g)
                shown = g.Name
                g.Close()
            End Sub
            loadUserSettings()
            ' Only the in-memory settings document is changed; the file on disk keeps its folder.
            oXmlUserSettings.GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText = dir
            ' A download that fails is reported; nothing is installed and the program goes on.
            Dim appUrl = GetType(Form1).GetField("MainAppUrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' The private MainAppUrl field is pointed at a file the local server does not have.
            appUrl.SetValue(f, "http://127.0.0.1:8081/files/Missing.msi")
            ' Yes accepts the update offer; every other message box gets OK.
            d.Answer = Function(text) If(text.StartsWith("New Updates are available!"), DialogResult.Yes, DialogResult.OK)
            Click(f.ToolStrip1, d, "btnUpdate")
            ' Waits for a second message: the first is the offer, the second reports the failed
            ' download.
            Dialogs.Pump(10000, Function() d.Messages.Count > 1)
            Assert.That(d.Messages(1), Does.Contain("404"))
            Assert.IsFalse(File.Exists(dir & "/AutoUpdate.bat"))
            ' After the failure the form is still enabled and visible, and no batch file was
            ' written.
            Assert.IsTrue(f.Enabled And f.Visible)
            d.Messages.Clear()
            appUrl.SetValue(f, "")
            d.OnDialog = Sub(g)
                shown = g.Name
                g.Close()
            End Sub
            Dialogs.CallPrivate(f, "Check_AppVer", "BOOM", "1.0.0.0")
            Assert.AreEqual("", shown, "same version: nothing offered")
            Dialogs.CallPrivate(f, "Check_AppVer", "BOOM", "10.0")
            Assert.AreEqual("", shown, "newer version here: nothing offered")
            Dialogs.CallPrivate(f, "Check_AppVer", "BOOM", "0.9.0.0")
            Dialogs.Pump(10000, Function() d.Messages.Count > 0)
            Assert.AreEqual("AutoUpdateMsg", shown)
            Assert.AreEqual({"Please Wait Application is restarting Now"}, d.Messages)
            ' The progress bar reaches 100 once the download completes.
            Assert.AreEqual(100, f.ProgressBar1.Value)
            Using wc As New Net.WebClient()
                ' The saved installer is byte-for-byte what the local server serves.
                Assert.AreEqual(wc.DownloadData("http://127.0.0.1:8081/files/Boomerang_Update.msi"), File.ReadAllBytes(dir & "/Boomerang_Update.msi"))
            End Using
            ' The batch file runs msiexec on the downloaded file, written with a backslash before
            ' its name.
            Assert.That(File.ReadAllText(dir & "/AutoUpdate.bat"), Does.Contain("msiexec.exe /i """ & dir & "\Boomerang_Update.msi"""))
            For i = 1 To 2 ' the update button flashes
                Dialogs.CallPrivate(f, "Timer1_Tick", Nothing, EventArgs.Empty)
                ' The button image is still 32 pixels wide after each of two ticks.
                Assert.AreEqual(32, f.btnUpdate.Image.Width)
            Next
            f.Close()
        End Using
    End Sub

    <Test()> Public Sub Update_NoAppVersion_DownloadsNewerAirClassFile()
        Using d As New Dialogs()
            Dim f = Open()
            loadUserSettings()
            ' With "NONE" as the app code, the call fetches the air-class file, leaving version
            ' 9.9 on disk.
            Dialogs.CallPrivate(f, "Check_AppVer", "NONE", "1.0.0.0")
            Assert.AreEqual("9.9", Doc(DL & "AirClass.xml").SelectSingleNode("//VERSION").InnerText)
            ' The local file is bumped to 9.10 and reloaded before the same call is repeated.
            File.WriteAllText(DL & "AirClass.xml", File.ReadAllText(DL & "AirClass.xml").Replace("<VERSION>9.9<", "<VERSION>9.10<"))
            flgAirClass = False
            Dialogs.CallPrivate(f, "Check_AppVer", "NONE", "1.0.0.0")
            ' 9.10 survives the call that had brought 9.9, so the versions compare by number (10 >
            ' 9) and not as text, where "9.10" would sort before "9.9".
            Assert.AreEqual("9.10", Doc(DL & "AirClass.xml").SelectSingleNode("//VERSION").InnerText, "a newer file is kept")
            Assert.IsEmpty(d.Messages)
            f.Close()
        End Using
    End Sub

    ' Form1_Shown fetches the ads on a thread and rotates them in the banner; the print ad ends the document.
    <Test()> Public Sub Ads_BannerFromTheService_AndPrintAd()
        Using d As New Dialogs()
            Dim f = Open()
            ' Waits until the ads thread has set the banner's Tag.
            Dialogs.Pump(10000, Function() CStr(f.pcbAd_Banner.Tag) <> "")
            Assert.AreEqual("http://127.0.0.1:8081/files/ad1.html", f.pcbAd_Banner.Tag)
            Assert.IsNotNull(f.pcbAd_Banner.Image)
            ' Ads.xml beside the exe records each ad's duration, and the image file is saved under
            ' Ads.
            Assert.AreEqual("15", Doc(Application.StartupPath & "/Ads.xml").SelectSingleNode("//Ads[Name='2.JPEG']/Ad_Duration").InnerText)
            Assert.IsTrue(File.Exists(Application.StartupPath & "/Ads/2.JPEG"))
            ' Building the itinerary appends the print ad's text as its last block.
            Dialogs.CallPrivate(f, "Create_HTML_Itinerary")
            Assert.That(f.WebBrowser1.DocumentText, Does.Contain("<div id='printAd'><hr><br>Travel insurance for every trip: ask your travel agent.</div>"))
            f.Close()
        End Using
    End Sub

    ' An installer host creates the RunInstaller class and calls Install, Commit (and Uninstall). The
    ' toolbar file C:\fp\swdir\vptoolbar.XML is, under Mono, C:/fp/swdir/ below the current folder.
    <Test()> Public Sub Installer_AddsToolbarButton_UninstallRemovesIt()
        ' Under Mono the Windows toolbar path becomes the relative folder "C:/fp/swdir" below the
        ' current directory, so the test places it under root.
        Dim root = Tmp & "opt-install", cwd = Environment.CurrentDirectory, xml = root & "/C:/fp/swdir/vptoolbar.XML"
        ' A toolbar that already has one button, so the test can check that it is kept and that
        ' the new button comes after it.
        Dim before = "<ViewpointToolbar><Buttons><Button><Picture><![CDATA[C:\fp\q.bmp]]></Picture><ToolTip><![CDATA[Queue]]></ToolTip><Action><![CDATA[c:\fp\q.exe]]></Action></Button></Buttons></ViewpointToolbar>"
        Directory.CreateDirectory(Path.GetDirectoryName(xml))
        File.WriteAllText(xml, before)
        ' The installer resolves the toolbar path against the current directory; the Finally block
        ' puts the old directory back.
        Environment.CurrentDirectory = root
        Try
            ' Single throws unless exactly one type in the assembly carries RunInstaller.
            Dim t = GetType(Form1).Assembly.GetTypes().Single(Function(x) x.GetCustomAttributes(GetType(ComponentModel.RunInstallerAttribute), False).Length > 0)
            ' Typed as Object, so Install, Commit and Uninstall are bound late, and one state
            ' table is shared by every call.
            Dim inst As Object = Activator.CreateInstance(t), state As New Hashtable
            inst.Install(state)
            inst.Commit(state)
            ' The Boomerang button is appended as the second button, after the existing one.
            Dim b = Doc(xml).SelectSingleNode("/ViewpointToolbar/Buttons/Button[2][ToolTip='Boomerang']")
            Assert.AreEqual("c:\fp\swdir\Boomerang\boomerang.exe", b("Action").InnerText)
            Assert.AreEqual("C:\fp\swdir\Boomerang\images\Boomerang.bmp", b("Picture").InnerText)
            inst.Install(state) ' again: the button is there already
            Dim twice = Doc(xml)
            ' A second Install finds the button and does not add another.
            Assert.AreEqual(1, twice.SelectNodes("//Button[ToolTip='Boomerang']").Count)
            ' Buttons left by earlier installs all go.
            twice.SelectSingleNode("//Buttons").AppendChild(twice.SelectSingleNode("//Button[ToolTip='Boomerang']").Clone())
            twice.Save(xml)
            inst.Uninstall(state)
            ' Uninstall removes both copies, leaving the file exactly as it was.
            Assert.AreEqual(before, Doc(xml).OuterXml)
        Finally
            Environment.CurrentDirectory = cwd
        End Try
    End Sub

    <Test()> Public Sub Splash_ShownByMyApplication()
        Dim app As New Boomerang.My.MyApplication()
        ' OnInitialize is given an empty argument list; it is expected to create and show the
        ' splash screen.
        Dialogs.CallPrivate(app, "OnInitialize", New ObjectModel.ReadOnlyCollection(Of String)({}))
        Dim s = CType(app.SplashScreen, SplashScreen1), info = P.Application.Info
        Assert.IsTrue(s.Visible)
        Assert.AreEqual({info.Title, "Version " & info.Version.ToString()}, {s.ApplicationTitle.Text, s.Version.Text})
        Dialogs.CallPrivate(app, "HideSplashScreen")
        ' Hiding the splash screen disposes it, not just hides it.
        Assert.IsTrue(s.IsDisposed)
    End Sub
End Class
