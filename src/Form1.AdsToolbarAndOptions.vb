Imports System.IO
Imports System.Threading
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web
Imports System.Windows.Forms.WebBrowser
Imports System.Xml
Imports C1.Win.C1Input
Imports Microsoft.Office.Interop
Imports Outlook = Microsoft.Office.Interop.Outlook


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Syncs the local Ads folder with the ads the service lists for this application, date, city
    ''' and country. It falls back to the default ad when no active ad is returned.
    ''' </summary>
    Private Sub Get_Ad_for_Application(ByVal AppID As String, ByVal curr_date As DateTime, ByVal City_Code As String, ByVal Country_Code As String)
        Dim SMS_ws As New SMS_webservice.Service
        ' With Resume Next, a failing statement is skipped and execution goes on with the next
        ' one. This includes a failing call into Download_Ad.
        On Error Resume Next
        SMS_ws.Url = My.Settings.Boomerang_SMS_webservice_Service
        dsAppAd = SMS_ws.Return_Application_Active_Ad_Names(AppID, curr_date, City_Code, Country_Code)
        If dsAppAd Is Nothing Then
            dsAppAd = SMS_ws.Return_Application_Default_Ad(AppID)
        End If
        If dsAppAd IsNot Nothing AndAlso dsAppAd.Tables.Count > 0 Then
            If Not Directory.Exists(Application.StartupPath & "\Ads\") Then
                ' A newly created folder holds no files, so every listed ad is downloaded.
                Directory.CreateDirectory(Application.StartupPath & "\Ads")
                Download_Ad(dsAppAd.Tables(0), AppID)
            Else
                Dim sDir As New DirectoryInfo(Application.StartupPath & "\Ads\")
                Dim column(0) As DataColumn
                column(0) = dsAppAd.Tables(0).Columns("Name")
                ' Making Name the primary key lets Rows.Find look up a file name directly.
                dsAppAd.Tables(0).PrimaryKey = column
                ' Each file whose name is still listed has its row removed, and each file no
                ' longer listed is deleted. With listed 5.JPEG and 7.JPEG and files 5.JPEG and
                ' 3.JPEG, 3.JPEG is deleted and only 7.JPEG is left to download.
                For Each fi As FileInfo In sDir.GetFiles()
                    Dim dr As DataRow = dsAppAd.Tables(0).Rows.Find(fi.Name)
                    If dr Is Nothing Then
                        fi.Delete()
                    Else
                        dsAppAd.Tables(0).Rows.Remove(dr)
                    End If
                Next
                Download_Ad(dsAppAd.Tables(0), AppID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Downloads each ad named in the table into the Ads folder and records its name, URL and
    ''' duration in Ads.xml, which display_ad_for_application and Get_Ads_Url_Duration read.
    ''' </summary>
    Private Sub Download_Ad(ByVal dtImageName As DataTable, ByVal AppID As String)
        Dim ImageName As String
        Dim objAdXML As XmlDocument
        Dim SMS_ws As New SMS_webservice.Service
        ' The first run creates Ads.xml with an empty Advertisement root so that Load below has a
        ' document to read.
        If Not File.Exists(Application.StartupPath & "\Ads.xml") Then
            Dim XWSettings As XmlWriterSettings = New XmlWriterSettings
            XWSettings.Indent = True
            XWSettings.Encoding = System.Text.Encoding.UTF8
            Dim XWriter As XmlWriter = XmlWriter.Create(Application.StartupPath & "\Ads.xml", XWSettings)
            XWriter.WriteStartDocument()
            XWriter.WriteStartElement("Advertisement")
            XWriter.WriteString("")
            XWriter.WriteEndDocument()
            XWriter.Close()
        End If
        objAdXML = New XmlDocument
        objAdXML.Load(Application.StartupPath & "\Ads.xml")
        Dim AdID As Integer
        For i As Integer = 0 To dtImageName.Rows.Count - 1
            ' The ad ID is the part of the first column before the first dot, so "12.JPEG" asks
            ' for ad 12.
            Dim Subitems() = dtImageName.Rows(i).Item(0).ToString.Split(".")
            AdID = CInt(Subitems(0))
            Dim dsAd As DataSet = SMS_ws.Return_Application_Ad_By_ID(AppID, AdID)
            Dim ImageByte() As Byte = dsAd.Tables(0).Rows(0)("Banner")
            ImageName = dsAd.Tables(0).Rows(0)("ID").ToString & ".JPEG"
            ' CreateNew fails when the file already exists. This is why the caller first removes
            ' rows whose files are present.
            Dim oFS As FileStream = New FileStream(Application.StartupPath & "\Ads\" & ImageName, FileMode.CreateNew, FileAccess.Write)
            oFS.Write(ImageByte, 0, ImageByte.Length)
            oFS.Flush()
            oFS.Close()
            Dim ImageData As String
            Dim ImageROOT As XmlElement
            Dim ItemInfo, Name, Url, Duration As XmlElement
            ImageROOT = objAdXML.DocumentElement
            ' The root's InnerText joins the text of every entry. Any entry text that already
            ' contains this file name stops a second Ads entry from being added.
            ImageData = ImageROOT.InnerText
            Dim FoundPosition As Integer
            FoundPosition = ImageData.IndexOf(ImageName)
            If FoundPosition < 0 Then
                ItemInfo = objAdXML.CreateElement("Ads")
                Name = objAdXML.CreateElement("Name")
                Url = objAdXML.CreateElement("Url")
                Duration = objAdXML.CreateElement("Ad_Duration")
                Name.InnerText = ImageName
                Url.InnerText = dsAd.Tables(0).Rows(0)("URL")
                Duration.InnerText = dsAd.Tables(0).Rows(0)("Ad_Duration")
                ItemInfo.AppendChild(Name)
                ItemInfo.AppendChild(Url)
                ItemInfo.AppendChild(Duration)
                objAdXML.DocumentElement.AppendChild(ItemInfo)
                ' The document is saved after each new entry, so entries written before a later
                ' failure are kept.
                objAdXML.Save(Application.StartupPath & "\Ads.xml")
            End If

        Next
    End Sub
    ''' <summary>
    ''' Shows each file in the Ads folder in turn as the banner, for its recorded duration.
    ''' </summary>
    Private Sub display_ad_for_application()
        Dim Duration As Int32
        Dim ArrFilePaths() As String
        ArrFilePaths = Directory.GetFiles(Application.StartupPath & "\Ads")
        For i As Integer = 0 To ArrFilePaths.Length - 1

            pcbAd_Banner.Tag = ""
            ' The file name is the last part of the path, split on either slash.
            Dim Subitems() As String = ArrFilePaths(i).Split("\"c, "/"c)
            ' Loading from a memory copy of the bytes keeps the image from holding the file open.
            pcbAd_Banner.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Application.StartupPath & "\Ads\" & Subitems(Subitems.Length - 1))))
            Try
                ' The lookup returns "URL#duration"; the URL goes to Tag for the click handler and
                ' the number is seconds, so "URL#15" shows the ad for 15 seconds.
                pcbAd_Banner.Tag = Get_Ads_Url_Duration(Subitems(Subitems.Length - 1)).Split("#")(0)
                Duration = Convert.ToInt32(Get_Ads_Url_Duration(Subitems(Subitems.Length - 1)).Split("#")(1))
            Catch
                If pcbAd_Banner.Tag = "" Then pcbAd_Banner.Tag = ""
                ' When Ads.xml has no entry for the file, the lookup throws. The banner then keeps
                ' an empty Tag and shows for 10 seconds.
                Duration = 10
            End Try
            Thread.Sleep(Duration * 1000)
            If i = ArrFilePaths.Length - 1 Then
                ' After the last file, i becomes -1 and Next brings it to 0, so the files cycle
                ' again from the start.
                i = -1
            Else

            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads Ads.xml on every call. It throws when no Ads element has a Name equal to FileName,
    ''' because SelectSingleNode then returns Nothing.
    ''' </summary>
    Private Function Get_Ads_Url_Duration(ByVal FileName As String) As String
        Dim objADXML As XmlDocument
        objADXML = New XmlDocument
        objADXML.Load(Application.StartupPath & "\Ads.xml")
        Return objADXML.SelectSingleNode("//Ads[Name='" & FileName & "']/Url").InnerText & "#" & objADXML.SelectSingleNode("//Ads[Name='" & FileName & "']/Ad_Duration").InnerText
    End Function
    ''' <summary>
    ''' Returns the print ad DataSet, or Nothing when the service returns nothing or a DataSet
    ''' without tables.
    ''' </summary>
    Private Function Get_Ad_for_Tkt_Print(ByVal AppID As String, ByVal curr_date As DateTime, ByVal PCC As String) As DataSet
        Dim dsPrintAd As New DataSet
        Dim SMS_ws As New SMS_webservice.Service
        ' If the service call raises an error, dsPrintAd keeps the empty DataSet created above,
        ' which has no tables, so Nothing is returned.
        On Error Resume Next
        SMS_ws.Url = My.Settings.Boomerang_SMS_webservice_Service
        dsPrintAd = SMS_ws.Return_Print_Ad(AppID, curr_date, PCC)
        If IsNothing(dsPrintAd) Then
            Return Nothing
        End If
        If dsPrintAd.Tables.Count > 0 Then
            Return dsPrintAd
        Else
            Return Nothing
        End If

    End Function
    Private Sub Check_FileVer(ByVal ApplicationID As String, ByVal Curr_Ver As String, ByVal FileName As String)
        Try
            Dim SMS_ws As New SMS_webservice.Service
            SMS_ws.Url = My.Settings.Boomerang_SMS_webservice_Service
            Dim dsFilever As DataSet
            ' Only the bare file name is sent to the service, so a full path and a plain name are
            ' checked the same way.
            FileName = GetFileName_Only(FileName)
            dsFilever = SMS_ws.Check_File_Version(ApplicationID, FileName)
            If dsFilever IsNot Nothing Then
                ' Version compares numerically, part by part, so "1.10" counts as newer than
                ' "1.9". An empty table or a malformed version string throws and is reported
                ' below.
                If New Version(dsFilever.Tables(0).Rows(0)("AppVersion")) > New Version(Curr_Ver) Then
                    ' IsApp is left False, so the file goes to the Database_Layer folder.
                    Download_File(dsFilever.Tables(0).Rows(0)("URL"))
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the last slash or backslash: "dir\sub\f.dll" gives "f.dll". Because
    ''' empty parts are dropped, "dir/" gives "dir".
    ''' </summary>
    Private Function GetFileName_Only(ByVal FileName_with_Path As String) As String
        If Not FileName_with_Path.Contains("\") And Not FileName_with_Path.Contains("/") Then
            Return FileName_with_Path
        Else
            Dim parts As String() = FileName_with_Path.Split(New String() {"\", "/"}, StringSplitOptions.RemoveEmptyEntries)
            Return parts(parts.Length() - 1)
        End If

    End Function
    ''' <summary>
    ''' Adds "surname firstname" entries to ddlPsgrName, then puts the prompt at the top. Failing
    ''' lookups are skipped by Resume Next.
    ''' </summary>
    Private Sub Load_Passengers(ByVal PaxCount As Integer)

        Dim FName, LName As String
        Dim NumPsgrs As Integer
        NumPsgrs = 0
        On Error Resume Next
        If rblGroup.Enabled = False Then
            For i = 0 To PaxCount - 1
                ' Each LNameInfo's NumPsgrs says how many consecutive FName elements share its
                ' surname. With counts 2 and 1, FName 0 and 1 pair with LName 0, and FName 2 pairs
                ' with LName 1.
                For j = NumPsgrs To NumPsgrs + CInt(objXmlPNR.GetElementsByTagName("LNameInfo").Item(i)("NumPsgrs").InnerText) - 1
                    FName = objXmlPNR.GetElementsByTagName("FName").Item(j).InnerText
                    LName = objXmlPNR.GetElementsByTagName("LName").Item(i).InnerText
                    ddlPsgrName.Items.Add(LName & " " & FName)
                    NumPsgrs = NumPsgrs + 1
                Next
            Next
        Else
            ' In group mode, FName i pairs with LName i+1. LName 0 is never used, and PaxCount - 1
            ' entries are added.
            For i = 0 To PaxCount - 2
                FName = objXmlPNR.GetElementsByTagName("FName").Item(i).InnerText
                LName = objXmlPNR.GetElementsByTagName("LName").Item(i + 1).InnerText
                ddlPsgrName.Items.Add(LName & " " & FName)
            Next
        End If
        ' The prompt sits at index 0, so index 0 is not a passenger.
        ddlPsgrName.Items.Insert(0, "Select Pessenger...")
        ddlPsgrName.SelectedIndex = 0
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintDocument()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Items are matched by their Name as an exact, case-sensitive string, so renaming a
        ' toolbar item stops its case from running.
        Select Case e.ClickedItem.Name
            Case "btnHelp"
                Try
                    Process.Start(AppDomain.CurrentDomain.BaseDirectory & "\Boomerang User Manual.pdf")
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Case "btnEmail"
                Dim Email As New Email
                If loadUserSettings() Then
                    If oXmlUserSettings.GetElementsByTagName("EmailSettings").Item(0).Attributes("Default").InnerText = EmailOptions.Outlook Then
                        Email.tableHTML = WebBrowser1.Document
                    Else
                        Email.tableHTML = WebBrowser1.Document
                    End If
                    Dim TxtTo As String = ""
                    If objXmlPNR.GetElementsByTagName("Email").Count > 0 Then
                        ' Each Data of an Email element with Type T is appended with a trailing
                        ' comma, so two addresses give "a,b,".
                        For Each itm As XmlNode In objXmlPNR.SelectNodes("//Email[Type='T']/Data")
                            TxtTo += itm.InnerText & ","
                        Next
                    End If

                    Email.txtTo.Text = TxtTo
                    ' The group email controls appear only when group mode is available but not
                    ' selected. The form is made taller (543 versus 346) to fit them.
                    If rblGroup.Enabled = True And rblGroup.Checked = False Then
                        Email.btnGroupEmail.Visible = True
                        Email.grpGroupPax.Visible = True
                        Email.Height = 543
                    Else
                        Email.btnGroupEmail.Visible = False
                        Email.grpGroupPax.Visible = False
                        Email.Height = 346
                    End If
                End If

                ' The subject is set even when the settings fail to load; in that case the To
                ' field and the group controls are left as they are.
                Email.emailSubject = lblPassenger.Text & " - " & lblTicketNo.Text
                Email.ShowDialog()
            Case "btnAbout"
                Dim frmAbt As New frmAbout
                frmAbt.ShowInTaskbar = False
                frmAbt.ShowDialog()

            Case "btnSMS"
                Load_SMS_form()
            Case "btnSettings"
                Dim objSet As New Settings
                objSet.ShowInTaskbar = False
                objSet.ShowDialog()
            Case "btnUpdate"
                If MessageBox.Show("New Updates are available!" & vbNewLine & "Would you like to update now?", ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = vbYes Then
                    grpUpdatePanel.Visible = True
                    ' Centres the panel on the form. For a width of 801 and a panel of 300, 501 /
                    ' 2 = 250.5, which converts to 250 by rounding to even.
                    grpUpdatePanel.Location = New Point((Me.Width - grpUpdatePanel.Width) / 2, (Me.Height - grpUpdatePanel.Height) / 2)
                    ' The form stays disabled here; re-enabling it is left to the update work
                    ' started next.
                    Me.Enabled = False
                    backgroundWorker1.RunWorkerAsync()
                Else
                    Me.Enabled = True
                    grpUpdatePanel.Visible = False
                End If

            Case "btnClose"
                Me.Dispose()
                Me.Close()
            Case "BtnClientContact"
                Dim ObjClient As New Contact
                ObjClient.ShowInTaskbar = False
                ObjClient.ShowDialog()
            Case "btnCopy"
                ' The browser text is copied to the clipboard and pasted into an off-screen
                ' RichTextBox, which is how the code tells whether anything was copied.
                Dim RichTextbox_Holder As New RichTextBox
                Dim intTries As Integer = 0
                Try
                    ' A page with no text copies nothing: it is tried a few times, then reported.
                    Do While RichTextbox_Holder.Text.Trim = "" And intTries < 10
                        ' This allows at most 10 attempts; DoEvents lets the browser process
                        ' messages between them.
                        intTries += 1
                        Application.DoEvents()
                        Me.WebBrowser1.Document.ExecCommand("SelectAll", False, Nothing)
                        Me.WebBrowser1.Document.ExecCommand("Copy", False, Nothing)
                        RichTextbox_Holder.Paste()
                    Loop
                    Me.WebBrowser1.Document.ExecCommand("Unselect", False, Nothing)
                    Dim blnCopied As Boolean = RichTextbox_Holder.Text.Trim <> ""
                    RichTextbox_Holder.Dispose()
                    MessageBox.Show(If(blnCopied, "Itinerary copied to clipboard.", "Itinerary NOT copied to clipboard."), ApplicationName, MessageBoxButtons.OK)
                Catch ex As Runtime.InteropServices.ExternalException
                    MessageBox.Show("Itinerary NOT copied to clipboard.", ApplicationName, MessageBoxButtons.OK)
                    MsgBox(ex.Message)
                End Try
        End Select


    End Sub
    ''' <summary>
    ''' Builds a blank page with the configured image centred and not repeated. It is used to clear
    ''' WebBrowser1.
    ''' </summary>
    Private Function getForm_LoadHTML() As String
        Dim galImagePath As String
        galImagePath = My.Settings.galImagePath
        Return "<html><head><style type='text/css'>body {background: url('" & galImagePath & "') no-repeat 50% 50%;}</style></head><body></body></html>"
    End Function
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Reruns the form's load logic directly, passing Nothing for both arguments.
        Form1_Load(Nothing, Nothing)

    End Sub

    Private Sub chkTaxes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTaxes.CheckedChanged
        If chkTaxes.Checked = True Then
            ' The fare list is usable only while taxes are included.
            clbFares.Enabled = True
        Else
            clbFares.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking fills txtPSF from Return_PSF once a basic fare exists. Unchecking clears the text,
    ''' zeroes the amount and disables both fields.
    ''' </summary>
    Private Sub chkPSF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPSF.CheckedChanged
        If chkPSF.Checked Then
            txtPSF.Enabled = True
            txtPSFAmt.Enabled = True
            setToolTips(chkPSF.Checked)
            If txtBasicFare.Text <> "" Then
                txtPSF.Text = Return_PSF()
            End If
        Else
            txtPSF.Text = ""
            txtPSFAmt.Value = 0
            txtPSF.Enabled = False
            txtPSFAmt.Enabled = False
            setToolTips(chkPSF.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Setting each Checked raises that box's own handler, so checking fare also fills the PSF
    ''' fields. Insurance is enabled but left unchecked.
    ''' </summary>
    Private Sub chkFare_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFare.CheckedChanged
        If chkFare.Checked = True Then
            chkPSF.Enabled = True
            chkPSF.Checked = True
            chkTaxes.Enabled = True
            chkTaxes.Checked = True
            chkInsurance.Enabled = True
        Else
            ' PSF is unchecked before it is disabled, so its handler clears its fields first.
            chkPSF.Checked = False
            chkPSF.Enabled = False
            chkTaxes.Enabled = False
            chkTaxes.Checked = False
            chkInsurance.Checked = False
            chkInsurance.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The insurance amount comes from the Insurance element of the user settings when that element
    ''' exists; otherwise the field keeps its current value. Unchecking zeroes it.
    ''' </summary>
    Private Sub chkInsurance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInsurance.CheckedChanged
        If chkInsurance.Checked = True Then
            txtInsurance.Enabled = True
            If loadUserSettings() Then
                If Not (IsNothing(oXmlUserSettings.GetElementsByTagName("Insurance").Item(0))) Then
                    txtInsurance.Value = oXmlUserSettings.GetElementsByTagName("Insurance").Item(0).InnerText
                End If
            End If
        Else
            txtInsurance.Value = 0
            txtInsurance.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected passenger, ticket and fare details into a new SMS dialog and shows it
    ''' modally. Both combos must have a selected item, or ToString throws.
    ''' </summary>
    Private Sub Load_SMS_form()
        Dim SMS As New SMS
        SMS.PassengerName = ddlPsgrName.SelectedItem.ToString
        SMS.TicketNo = ddlTicketNo.SelectedItem.ToString
        SMS.PNR = lblPNR.Text.Trim
        SMS.TotalFare = txtTotalFare.Text
        SMS.Segments_Datatable = dtETicket
        SMS.CurrencyChange = chkCurrConvert.Checked
        ' When e-ticket segments exist, they reach the dialog through Segments_Datatable only.
        ' Otherwise the booking's first AirSeg supplies the flight details.
        If dtETicket.Rows.Count > 0 Then

        Else
            SMS.DepDate = getFormattedDate(objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("Dt").InnerText)
            SMS.Flight = objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("FltNum").InnerText
            ' The start time is padded to four digits and split, so "930" becomes "09:30".
            SMS.DepTime = objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("StartTm").InnerText.PadLeft(4, "0").Substring(0, 2) + ":" + objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("StartTm").InnerText.PadLeft(4, "0").Substring(2, 2)
            SMS.Airline = objXmlPNR.GetElementsByTagName("AirV").Item(0).InnerText
            SMS.Departure = objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("StartAirp").InnerText
            SMS.Arrival = objXmlPNR.GetElementsByTagName("AirSeg").Item(0)("EndAirp").InnerText
        End If
        SMS.FlightClass = AirClass_SMS
        SMS.GTID = Business_Layer.GTID
        If Not (SegmentStatus Is Nothing) Then
            ' The first four characters are dropped and the rest is trimmed, so "abcd OK" gives
            ' "OK". A value shorter than four characters throws.
            SMS.SegStatus = SegmentStatus.ToString.Substring(4).Trim
        Else
            SMS.SegStatus = "N/A"
        End If
        SMS.AgencyName = lblIssuingAgent.Text
        SMS.ShowInTaskbar = False
        SMS.ShowDialog()
    End Sub
    ''' <summary>
    ''' Unchecking first lets the currency handler multiply back by the old rate before that rate is
    ''' reset to 1.
    ''' </summary>
    Private Sub Refresh_Currency_Fields()
        chkCurrConvert.Checked = False
        txtCurrency.Text = ""
        txtExchangeRate.Text = 1
    End Sub

    ''' <summary>
    ''' Returns a one-column-set table that holds one row when the reply has any child nodes, and no
    ''' row otherwise.
    ''' </summary>
    Private Function GetTerminalnJourney_Info(ByVal SegmentNo As Integer) As DataTable
        Dim Terminals_Xml As XmlDocument
        Dim Segment_dt As DataTable
        Dim dr As DataRow
        ' The segment number is appended directly, so segment 2 sends "TTB2".
        Terminals_Xml = Send_FP_Command("TTB" & SegmentNo)
        Segment_dt = New DataTable
        Segment_dt.Columns.Add("DepTerminal", GetType(String))
        Segment_dt.Columns.Add("DepTerminalNo", GetType(String))
        Segment_dt.Columns.Add("ArrTerminal", GetType(String))
        Segment_dt.Columns.Add("ArrTerminalNo", GetType(String))
        Segment_dt.Columns.Add("FlyTime", GetType(String))
        Segment_dt.Columns.Add("AircraftInfo", GetType(String))
        dr = Segment_dt.NewRow
        If Terminals_Xml.ChildNodes.Count > 0 Then
            ' A RESPONSE with two children or fewer gives a row of empty strings.
            If Terminals_Xml.GetElementsByTagName("RESPONSE").Item(0).ChildNodes.Count > 2 Then
                ' If the first line says invalid or the segment is not active, the row is still
                ' added, but its columns stay DBNull.
                If InStr(Terminals_Xml.GetElementsByTagName("LINE").Item(0).InnerText.ToLower, "invalid") = 0 And Terminals_Xml.InnerText <> "SEGMENT NOT ACTIVE" Then
                    Dim Terminals As String = Terminals_Xml.GetElementsByTagName("LINE").Item(3).InnerText
                    ' The fourth LINE is read at fixed columns, so it must be at least 37
                    ' characters long. A type of "I" maps to International and anything else to
                    ' Domestic.
                    dr("DepTerminal") = IIf(Terminals.Substring(16, 2).Trim = "I", "International", "Domestic")
                    dr("DepTerminalNo") = Terminals.Substring(13, 2).Trim
                    dr("ArrTerminal") = IIf(Terminals.Substring(35, 2).Trim = "I", "International", "Domestic")
                    dr("ArrTerminalNo") = Terminals.Substring(32, 2).Trim
                    ' The loop does not stop at a match, so the last line containing TOTAL FLYING
                    ' TIME supplies the five characters from column 33.
                    For i = 4 To Terminals_Xml.GetElementsByTagName("LINE").Count - 1
                        If InStr(Terminals_Xml.GetElementsByTagName("LINE").Item(i).InnerText, "TOTAL FLYING TIME") > 0 Then
                            dr("FlyTime") = Terminals_Xml.GetElementsByTagName("LINE").Item(i).InnerText.Substring(33, 5).Trim
                        End If
                    Next
                    Dim aircraftInfo As String
                    ' Five characters starting eight from the end give an aircraft code. When it
                    ' is not blank, the first line of the ".ED" reply replaces it.
                    aircraftInfo = Terminals.Substring(Terminals.Length - 8, 5).Trim
                    If aircraftInfo <> "" Then
                        aircraftInfo = Send_FP_Command(".ED " & aircraftInfo).GetElementsByTagName("LINE").Item(0).InnerText
                    End If
                    dr("AircraftInfo") = aircraftInfo

                End If
            Else
                dr("DepTerminal") = ""
                dr("DepTerminalNo") = ""
                dr("ArrTerminal") = ""
                dr("ArrTerminalNo") = ""
                dr("FlyTime") = ""
                dr("AircraftInfo") = ""
            End If
            Segment_dt.Rows.Add(dr)
        End If
        Return Segment_dt
    End Function

    ''' <summary>
    ''' Converting requires a currency code. The code and the rate are locked while converted so
    ''' that unchecking undoes the conversion with the same rate.
    ''' </summary>
    Private Sub chkCurrConvert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrConvert.CheckedChanged
        If chkCurrConvert.Checked Then
            If txtCurrency.Text.Trim = "" Then
                MsgBox("Please enter Currency Code in which you want to convert.", vbOKOnly + vbInformation)
                txtCurrency.Focus()
                chkCurrConvert.Checked = False
                Exit Sub
            End If
            txtCurrency.Enabled = False
            txtExchangeRate.Enabled = False
            ' Checking multiplies the amounts by 1/rate and unchecking multiplies them by the
            ' rate, so with a rate of 4 the amounts go to 0.25 times and back. An empty rate
            ' counts as 1.
            Multiply_by_ExchangeRate(1 / CDbl(IIf(txtExchangeRate.Text = "", 1, txtExchangeRate.Text)))
        Else
            txtCurrency.Enabled = True
            txtExchangeRate.Enabled = True
            Multiply_by_ExchangeRate(IIf(txtExchangeRate.Text = "", 1, txtExchangeRate.Text))
            txtExchangeRate.Text = 1
        End If
    End Sub

    Private Sub txtCurrency_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrency.KeyPress
        ' Codes 97 to 122 are the lowercase letters; subtracting 32 uppercases them, so "u" (117)
        ' becomes "U" (85). Other keys pass through unchanged.
        If Asc(e.KeyChar) > 96 And Asc(e.KeyChar) < 123 Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    ''' <summary>
    ''' Checking selects e-ticket and turns on fare and endorsement. Unchecking switches to
    ''' itinerary and reloads properties and fares before fare is cleared, which in turn clears PSF,
    ''' taxes and insurance.
    ''' </summary>
    Private Sub chkTicketNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTicketNo.CheckedChanged
        If chkTicketNo.Checked = True Then
            ddlTicketNo.Enabled = True
            rblETicket.Checked = True
            rblETicket.Enabled = True
            chkFare.Checked = True
            chkEndorsement.Checked = True
            chkEndorsement.Enabled = True
        Else
            ddlTicketNo.Enabled = False
            rblItinerary.Checked = True
            rblETicket.Enabled = False
            set_Properties()
            GetFares_From_FareFile()
            chkFare.Checked = False
            chkEndorsement.Checked = False
            chkEndorsement.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Both states reset the browser to the blank page and disable the toolbar buttons. Group mode
    ''' also unchecks and locks the fare option.
    ''' </summary>
    Private Sub rblGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rblGroup.CheckedChanged
        If rblGroup.Checked = True Then
            WebBrowser1.DocumentText = getForm_LoadHTML()
            EnableDisableToolbarButtons(False)
            chkFare.Checked = False
            chkFare.Enabled = False
        Else
            WebBrowser1.DocumentText = getForm_LoadHTML()
            EnableDisableToolbarButtons(False)
            chkFare.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Saves the file named by the URL's last part. App files go to the configured download folder,
    ''' or to the startup folder when that setting is empty; other files go to Database_Layer.
    ''' </summary>
    Private Sub Download_File(ByVal URL As String, Optional ByVal IsApp As Boolean = False)
        Try
            Dim WCFile As New System.Net.WebClient
            Dim FileName As String = GetFileName_Only(URL)
            ' This setting is read even when IsApp is False, so a missing element makes every
            ' download fail. The failure is reported below.
            Dim DownloadPath As String = oXmlUserSettings.GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText
            If IsApp Then
                If String.IsNullOrEmpty(DownloadPath) Then
                    DownloadPath = Application.StartupPath
                End If
            Else
                DownloadPath = Application.StartupPath & "\Database_Layer"
            End If
            WCFile.DownloadFile(URL, DownloadPath & "\" & FileName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
