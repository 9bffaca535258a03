Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Xml

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the update download off the UI thread. DoWork saves the installer, ProgressChanged
    ''' moves ProgressBar1, and RunWorkerCompleted writes and starts the install script. Anything
    ''' DoWork throws is passed by the BackgroundWorker to RunWorkerCompleted as e.Error, so it does
    ''' not end the process.
    ''' </summary>
    Private WithEvents backgroundWorker1 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Runs on a worker thread, so it sets no controls directly and sends progress only through
    ''' ReportProgress. It stores the saved file's path and name in UpdateVersionFilePath and
    ''' UpdateVersionFileName for RunWorkerCompleted to read.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork( _
                ByVal sender As Object,
                ByVal e As DoWorkEventArgs) _
                Handles backgroundWorker1.DoWork
        Dim httpReq As HttpWebRequest
        Dim httpRes As HttpWebResponse

        Dim totalBytes As Long
        Dim currentBytes As Long
        Dim StartPoint As Integer
        Dim Updates_FileDownloaded As String

        'Get Version File Name from MainAppUrl
        Dim updateUrl As String = MainAppUrl
        ' The file name is everything after the last slash, so ".../dl/app.msi" gives "app.msi". A
        ' URL with no slash gives -1, and then the whole string is used.
        StartPoint = updateUrl.LastIndexOf("/"c)
        Updates_FileDownloaded = updateUrl.Substring(StartPoint + 1, updateUrl.Length - StartPoint - 1)


        'Get File Directory from the Updates_DownloadFolder user setting
        Dim downloadFilePath As String = oXmlUserSettings.GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText & "\" & Updates_FileDownloaded

        'Get Local User Temporary Folder if settings file have empty link
        If oXmlUserSettings.GetElementsByTagName("Updates_DownloadFolder").Item(0).InnerText.Trim = "" Then
            ' GetTempPath already ends with a separator, so no backslash is added here, unlike the
            ' settings path above. The check trims first, so a setting that holds only spaces also
            ' falls back to the temp folder.
            downloadFilePath = System.IO.Path.GetTempPath() & Updates_FileDownloaded
        End If

        ' These two fields are the only hand-off to RunWorkerCompleted, which finds the folder by
        ' removing the name from the path.
        UpdateVersionFilePath = downloadFilePath
        UpdateVersionFileName = Updates_FileDownloaded


        Dim uri As New Uri(updateUrl)
        ' WebRequest.Create returns a WebRequest, and assigning it here converts it to
        ' HttpWebRequest at run time. A scheme other than http or https therefore fails with an
        ' InvalidCastException.
        httpReq = WebRequest.Create(uri)

        ' This first request is used only to read the size from the response headers. The
        ' WebClient below fetches the body again. ContentLength is -1 when the server sends no
        ' Content-Length.
        httpRes = httpReq.GetResponse()
        httpRes.Close()
        totalBytes = httpRes.ContentLength
        currentBytes = 0
        Using wc As New WebClient()
            Using stream = wc.OpenRead(New Uri(updateUrl))
                ' FileMode.Create truncates an existing file of the same name. FileShare.None
                ' stops other processes from opening the file until the download ends.
                Using fs = New System.IO.FileStream(downloadFilePath, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)

                    ' InlineAssignHelper stores the byte count in read and returns it. The loop
                    ' therefore stops when Read returns 0 at the end of the stream.
                    Dim read As Integer
                    ' The bounds 0 to 65535 make a 64 KiB buffer. A Read may fill less than that,
                    ' so only the bytes actually read are written.
                    Dim bytes(65535) As Byte

                    'Loop through the stream until nothing more is read
                    While InlineAssignHelper(read, stream.Read(bytes, 0, bytes.Length)) > 0
                        fs.Write(bytes, 0, read)
                        currentBytes = currentBytes + read


                        ' Example: with totalBytes 200000, the first full chunk gives 65536 /
                        ' 200000 * 100 = 32.768, which CInt rounds to 33.
                        Dim Progress As Integer = CInt(currentBytes / totalBytes * 100)

                        ' Without a length header the size is -1 and no progress is shown.
                        If totalBytes > 0 Then backgroundWorker1.ReportProgress(Progress)
                    End While
                    fs.Close()

                End Using
                stream.Close()
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' ReportProgress raises this on the UI thread, so the control can be set here. The values
    ''' arrive only when DoWork knew the size, and fall in the 0 to 100 range it computes.
    ''' </summary>
    Private Sub backgroundWorker1_ProgressChanged( _
        ByVal sender As Object,
        ByVal e As ProgressChangedEventArgs) _
        Handles backgroundWorker1.ProgressChanged

        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends. On success it writes a batch script beside the
    ''' installer, starts it elevated and quits this process. The script then runs the installer,
    ''' starts the application again and deletes itself.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted( _
        ByVal sender As Object,
        ByVal e As RunWorkerCompletedEventArgs) _
        Handles backgroundWorker1.RunWorkerCompleted

        ' A failed download is reported and nothing is installed.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Re-enables the form and hides the update panel, so the user can keep working with
            ' the current version.
            Me.Enabled = True
            grpUpdatePanel.Visible = False
            Exit Sub
        End If

        MessageBox.Show("Please Wait Application is restarting Now", "Boomerang", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Enabled = True

        grpUpdatePanel.Visible = False
        If UpdateVersionFilePath <> "" And UpdateVersionFileName <> "" Then

            ' Removing the file name from the full path leaves the folder with its trailing
            ' separator. For example, "...\Temp\app.msi" minus "app.msi" gives "...\Temp\", and
            ' the script name is appended to that.
            Dim downloadFolder As String = UpdateVersionFilePath.Replace(UpdateVersionFileName, "")


            ' Creates or truncates the script file and closes the handle at once, so the
            ' StreamWriter below can open it.
            File.Create(downloadFolder & "AutoUpdate.bat").Close()

            Using bf_file_setup = New StreamWriter(downloadFolder & "AutoUpdate.bat", False)
                ' Start /wait keeps the script waiting until msiexec finishes, and /passive shows
                ' progress without prompts. The installer path is quoted so folders with spaces
                ' work.
                bf_file_setup.WriteLine("Start /wait msiexec.exe /i """ & Trim(downloadFolder & UpdateVersionFileName) & """ /passive")
                bf_file_setup.WriteLine("Start C:\fp\swdir\Boomerang\Boomerang.exe")
                ' The last line deletes the script itself once the application has been started.
                bf_file_setup.WriteLine("Del """ & downloadFolder & "AutoUpdate.bat""")
            End Using

            Dim psi As New ProcessStartInfo
            ' The "runas" verb takes effect only through the shell, so UseShellExecute must stay
            ' True. It asks Windows to run the script elevated, which can show a consent prompt.
            psi.UseShellExecute = True
            psi.FileName = downloadFolder & "AutoUpdate.bat"     'Filename of batch file
            psi.WorkingDirectory = ""
            psi.Verb = "runas"
            psi.WindowStyle = ProcessWindowStyle.Minimized
            Process.Start(psi)
        End If

        ' Quits whether or not a script was started. When an installer was recorded, the script
        ' brings the application back after the install.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Assigns value to target and returns it, so the download loop can assign and test the read
    ''' count in one While condition.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' This and the following properties wrap Form1 backing fields with no checks, so setting one
    ''' simply stores the value.
    ''' </summary>
    Private Property E_Ticket As String
        Set(value As String)
            eTicket = value
        End Set
        Get
            Return eTicket
        End Get
    End Property
    Private Property AirClass_SMS As Object
        Set(value As Object)
            lAirClass_SMS = value
        End Set
        Get
            Return lAirClass_SMS
        End Get
    End Property
    Private Property Fare_Construction As String
        Set(value As String)
            Fare_Con = value
        End Set
        Get
            Return Fare_Con
        End Get
    End Property
    Private Property SegmentStatus As Object
        Set(value As Object)
            lSegmentStatus = value
        End Set
        Get
            Return lSegmentStatus
        End Get
    End Property
    Private Property Basic_Fare As Double
        Set(value As Double)
            _basicfare = value
        End Set
        Get
            Return _basicfare
        End Get
    End Property
    Private Property Total_Fare As Double
        Set(value As Double)
            _totalfare = value
        End Set
        Get
            Return _totalfare
        End Get
    End Property
    Private Property Total_Taxes As String
        Set(value As String)
            _totaltaxes = value
        End Set
        Get
            Return _totaltaxes
        End Get
    End Property
    Private Property TravelDate As Object
        Set(value As Object)
            lTravelDate = value
        End Set
        Get
            Return lTravelDate
        End Get
    End Property
    ''' <summary>
    ''' Switches the print, email, copy and SMS buttons together, so callers never leave them in
    ''' mixed states.
    ''' </summary>
    Private Sub EnableDisableToolbarButtons(ByVal flgEnable As Boolean)
        btnPrint.Enabled = flgEnable
        btnEmail.Enabled = flgEnable
        btnCopy.Enabled = flgEnable
        btnSMS.Enabled = flgEnable
    End Sub

    ''' <summary>
    ''' Replaces dtETicket with an empty table of seven String columns, in this order: airline,
    ''' date, dep, arr, deptime, flight, status. Rows added earlier go away with the old table. The
    ''' name "Eticket" becomes the element name if the table is written as XML.
    ''' </summary>
    Private Sub createDT_ETicket()
        dtETicket = New DataTable
        dtETicket.TableName = "Eticket"
        Dim column As DataColumn

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "airline"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "date"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "dep"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "arr"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "deptime"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "flight"
        dtETicket.Columns.Add(column)

        column = New DataColumn()
        column.DataType = GetType(String)
        column.ColumnName = "status"
        dtETicket.Columns.Add(column)

    End Sub

    ''' <summary>
    ''' Shared, so every Form1 instance reads the same booking and fare documents. The fare-index
    ''' functions and Return_Table_Header query them once they are loaded.
    ''' </summary>
    Public Shared objXmlPNR As New XmlDocument
    Public Shared objXmlFares As New XmlDocument


    ''' <summary>
    ''' Returns the zero-based position of the passenger's fare quote among all
    ''' GenQuoteDetails/TotAmt values in objXmlFares. It returns -1 when the document is empty or a
    ''' lookup throws (after a message box). It returns -2 when no passenger entry matches, since
    ''' minus_index stays -1 and 1 is subtracted.
    ''' </summary>
    Private Function getItemIndexForFareCalculation(ByVal psgrIndex_to_search As String) As Integer
        getItemIndexForFareCalculation = -1
        Try
            If String.IsNullOrEmpty(objXmlFares.InnerXml) Then Exit Try
            Dim passenger_Node = objXmlFares.SelectSingleNode("//AgntEnteredPsgrDescInfo[ApplesToAry/AppliesTo/AbsNameNum='" & psgrIndex_to_search & "']")
            Dim minus_index As Integer = -1
            If Not passenger_Node Is Nothing Then
                ' The path starts with //, so it counts TotAmt values across the whole document,
                ' not just under this node.
                Dim total_count As Integer = passenger_Node.SelectNodes("//GenQuoteDetails/TotAmt").Count
                ' The quote is found again by its total amount, taken from the element two
                ' siblings before the passenger entry. If several quotes share that amount, the
                ' first one in document order is used.
                passenger_Node = passenger_Node.SelectSingleNode("//GenQuoteDetails[TotAmt='" & passenger_Node.PreviousSibling.PreviousSibling.Item("TotAmt").InnerText & "']")
                Dim followingFareCount = passenger_Node.SelectNodes("following-sibling::GenQuoteDetails/TotAmt").Count
                ' Example: with 4 TotAmt values, where the matched quote is the second and has 2
                ' quotes after it, 4 - 2 = 2 and the function returns 1.
                minus_index = total_count - followingFareCount
            End If
            getItemIndexForFareCalculation = minus_index - 1
        Catch ex As XmlException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Gives the same kind of position as the other overload, but starts from
    ''' AdditionalPsgrFareInfo. It prefers the entry with both this ticket number and this passenger
    ''' number. When none matches, or the ticket text is "No ticket(s)", any entry for the passenger
    ''' is used.
    ''' </summary>
    Private Function getItemIndexForFareCalculation(ByVal psgrIndex_to_search As String, ByVal TktNo As String) As Integer
        getItemIndexForFareCalculation = -1
        Try
            If String.IsNullOrEmpty(objXmlFares.InnerXml) Then Exit Try
            Dim passenger_Node As XmlNode = objXmlFares.SelectSingleNode("//AdditionalPsgrFareInfo[TkNum = '" & TktNo & "'][AbsNameNum='" & psgrIndex_to_search & "']")
            If TktNo = "No ticket(s)" Or passenger_Node Is Nothing Then
                passenger_Node = objXmlFares.SelectSingleNode("//AdditionalPsgrFareInfo[AbsNameNum='" & psgrIndex_to_search & "']")
            End If
            Dim minus_index As Integer = -1
            If Not passenger_Node Is Nothing Then
                Dim total_baseFare_count As Integer = passenger_Node.SelectNodes("//GenQuoteDetails/TotAmt").Count
                ' preceding-sibling is a reverse axis, so [1] picks the nearest FareNumInfo before
                ' the match. If there is none, the next line dereferences Nothing and the catch
                ' returns -1.
                passenger_Node = passenger_Node.SelectSingleNode("preceding-sibling::FareNumInfo[1]")
                ' From that FareNumInfo it takes the first later AgntEnteredPsgrDescInfo for this
                ' passenger. The element two siblings before that entry becomes the point from
                ' which quotes are counted.
                passenger_Node = passenger_Node.SelectSingleNode("following-sibling::AgntEnteredPsgrDescInfo[ApplesToAry/AppliesTo/AbsNameNum = '" & psgrIndex_to_search & "']").PreviousSibling.PreviousSibling
                ' following-sibling leaves out the node itself, so the total minus this count is
                ' the node's one-based position. Subtracting 1 on return makes it zero-based.
                Dim followingFareCount = passenger_Node.SelectNodes("following-sibling::GenQuoteDetails/TotAmt").Count
                minus_index = total_baseFare_count - followingFareCount
            End If
            getItemIndexForFareCalculation = minus_index - 1
        Catch ex As XmlException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Appends the ticket header rows to table and returns the longer string. The rows cover the
    ''' logo and agency block, the title lines, the passengers, the booking details, the passport
    ''' rows, and the payment and date. All rows use colspan='4', i.e. a four-column layout.
    ''' </summary>
    Private Function Return_Table_Header(ByVal table As String) As String
        If loadUserSettings() Then
            ' An Image_Width of exactly "100" gives a full-width logo row with no agent, address
            ' or phone. Any other value puts those on the left and uses the value as the logo
            ' width in percent.
            If oXmlUserSettings.GetElementsByTagName("Image_Width").Item(0).InnerText = "100" Then
                table = table & "<tr><td align=right colspan='4'><img border=0 src='" & oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText & "' width='100%' height='101' id='logo'></td></tr>"
            Else
                table = table & "<tr><td colspan='2'><b>" & lblIssuingAgent.Text & "</b><br>" & oXmlUserSettings.GetElementsByTagName("Address").Item(0).InnerText & "<br>" & oXmlUserSettings.GetElementsByTagName("Tel").Item(0).InnerText & "</td><td align=right colspan='2'><img border=0 src='" & oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText & "' width='" & oXmlUserSettings.GetElementsByTagName("Image_Width").Item(0).InnerText & "%' height='101' id='logo'></td></tr>"
            End If
        Else
            ' This branch still reads Image_Path from oXmlUserSettings, so that element must exist
            ' even when loadUserSettings returns False.
            table = table & "<tr><td colspan='4'><b>" & lblIssuingAgent.Text & "</b><br></td><td align=right colspan='2'><img border=0 src='" & oXmlUserSettings.GetElementsByTagName("Image_Path").Item(0).InnerText & "' width='101' height='101' id='logo'></td></tr>"
        End If
        table = table & "<tr>"
        table = table & "<td colspan='4' align='center'><b>"
        table = table & "<p style='margin-top: 0; margin-bottom: 0'>ELECTRONIC TICKET</p>"
        table = table & "<p style='margin-top: 0; margin-bottom: 0'>PASSENGER ITINERARY/RECEIPT</p>"
        table = table & "<p style='margin-top: 0; margin-bottom: 0'>CUSTOMER COPY - Powered by GALILEO</b></td></tr>"
        table = table & "<tr><td colspan='4'><hr></td></tr>"

        If rblGroup.Checked = True Then
            table = table & "<tr>"
            table = table & "<td align='left' colspan='4'>Passenger:<br>"
            table = table & "<table border=0 width=100% cellpadding=0 style='table-layout:fixed; font-family: Courier New; font-size: 9pt'><tr>"
            ' Item 0 is skipped. A row break comes before items 4, 8, 12 and so on, so with items
            ' 1 to 5 the first row holds 1 to 3 and the second holds 4 and 5.
            For i As Integer = 1 To ddlPsgrName.Items.Count - 1
                If i Mod 4 = 0 Then
                    table = table & "</tr><tr>"
                End If
                table = table & "<td align='left'>" & ddlPsgrName.Items(i) & "</td>"
            Next
            table = table & "</tr></table>"
            table = table & "</td>"
            table = table & "</tr>"
        Else
            table = table & "<tr>"
            table = table & "<td align='left'>Passenger:</td>"
            table = table & "<td id='pax' align='left'>" & lblPassenger.Text & "</td>"
            table = table & "<td align='left'>Ticket No:</td>"
            table = table & "<td id='tkt' align='left'>" & lblTicketNo.Text & "</td>"
            table = table & "</tr>"
        End If

        table = table & "<tr>"

        table = table & "<td align='left'>PNR Creation Dt:</td>"
        ' Both lookups take the first matching element. If CreationDt or CurAgntSONID is missing,
        ' Item(0) is Nothing and reading InnerText throws.
        table = table & "<td align='left'>" & getFormattedDate(objXmlPNR.GetElementsByTagName("CreationDt").Item(0).InnerText, True) & "</td>"
        table = table & "<td align='left'>Galileo Booking Ref:</td>"
        table = table & "<td align='left'>" & lblPNR.Text & " (" & objXmlPNR.SelectNodes("//CurAgntSONID").Item(0).InnerText & ")</td>"

        table = table & "</tr>"
        table = table & "<tr>"
        table = table & "<td align='left'>Issuing Agent:</td>"
        table = table & "<td align='left'>" & lblIssuingAgent.Text & "</td>"
        table = table & "<td align='left'>Tour Code:</td>"
        table = table & "<td align='left'>" & lblTourCode.Text & "</td>"
        table = table & "</tr>"
        table = table & "<tr>"
        table = table & "<td align='left'>IATA No:</td>"
        table = table & "<td align='left'>" & lblIATA.Text & "</td>"
        table = table & "<td align='left'>Freq Flyer No:</td>"
        table = table & "<td align='left'>" & lblFreqFlyerNo.Text & "</td>"
        table = table & "</tr>"
        ' When passport details exist, expiry and nationality are shown as well. Otherwise only
        ' the passport number row is added.
        If PassportDetails.Count > 0 Then
            table = table & "<tr>"
            table = table & "<td align='left'>Passport:</td>"
            table = table & "<td align='left'>" & Passport_No & "</td>"
            table = table & "<td align='left'>Passport Exp:</td>"
            table = table & "<td align='left'>" & Passport_Expiry & "</td>"
            table = table & "</tr>"
            table = table & "<tr>"
            table = table & "<td align='left'>Nationality:</td>"
            table = table & "<td align='left'>" & Nationality & "</td>"
            table = table & "<td align='left'></td>"
            table = table & "<td align='left'></td>"
            table = table & "</tr>"
        Else
            table = table & "<tr>"
            table = table & "<td align='left'>Passport:</td>"
            table = table & "<td align='left'>" & Passport_No & "</td>"
            table = table & "<td align='left'></td>"
            table = table & "<td align='left'></td>"
            table = table & "</tr>"

        End If
        table = table & "<tr>"
        table = table & "<td align='left'>Form of Payment:</td>"
        table = table & "<td align='left'>" & lblFormofPmt.Text & "</td>"
        table = table & "<td align='left'>Date:</td>"
        ' CDate parses the label using the current culture and throws if the text is not a date.
        ' The output shows the abbreviated weekday, the abbreviated month, the day without a
        ' leading zero and the four-digit year.
        table = table & "<td align='left'>" & CDate(lblDate.Text).ToString("ddd, MMM d, yyyy") & "</td>"
        table = table & "</tr>"
        table = table & "<tr><td colspan='4'><hr></td></tr>"
        Return table
    End Function

End Class
