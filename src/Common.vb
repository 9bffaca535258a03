' Holds application-wide shared state and helpers: XML documents loaded from files beside the
' executable (user settings, cars, hotels, misc, air class, countries), date, currency and country
' values, and string and date helpers. Most loaders report success as a Boolean instead of
' throwing, and loadUserSettings and loadAirClassFile load only once, then keep returning their
' cached flag. Return_Commission_from_Airclass reads oXmlAirClass, so loadAirClassFile must
' succeed first, and set_Properties loads settings before reading CurCode. Send_FP_Command passes
' a command to a late-bound COM terminal-emulation object and returns its response XML as text or
' as a document.
Imports System.Web
Imports System.Xml


Public Class Common

    ''' <summary>
    ''' Shared document that every call of Send_FP_Command(String) reloads, so a document returned
    ''' earlier changes on the next call.
    ''' </summary>
    Public Shared objXmldoc As New XmlDocument
    Public Shared _currencycode, _country As String
    Public Shared _installDate, _expiryDate, _serverDate As Date
    Public Shared UserSettingsFilePath As String
    Public Shared oXmlUserSettings As New XmlDocument
    Public Shared oXmlCarsData As New XmlDocument
    Public Shared oXmlHotelsData As New XmlDocument
    Public Shared oXmlMISCData As New XmlDocument
    ''' <summary>
    ''' Becomes True only after a load succeeds, so a failed load is retried on the next call.
    ''' </summary>
    Public Shared flgUserSettings As Boolean = False
    Public Shared oXmlAirClass As New XmlDocument
    Public Shared oXmlCountryClass As New XmlDocument
    ''' <summary>
    ''' Same load-once rule as flgUserSettings, for the air class file.
    ''' </summary>
    Public Shared flgAirClass As Boolean = False
    Public Shared ApplicationName As String = "Boomerang"
    Public Shared ApplicationID As String = "BOOM"
    Public Shared Curr_Ver As String = My.Application.Info.Version.ToString
    Public Enum EmailOptions
        SMTP = 0
        Outlook = 1
        LotusNotes = 2
    End Enum

    Public Shared Property [InstallDate]() As Date
        Get
            Return _installDate
        End Get
        Set(ByVal value As Date)
            _installDate = value
        End Set
    End Property
    Public Shared Property [ExpiryDate]() As Date
        Get
            Return _expiryDate
        End Get
        Set(ByVal value As Date)
            _expiryDate = value
        End Set
    End Property
    Public Shared Property [ServerDate]() As Date
        Get
            Return _serverDate
        End Get
        Set(ByVal value As Date)
            _serverDate = value
        End Set
    End Property
    Public Shared Property CurrencyCode() As String
        Get
            Return _currencycode
        End Get
        Set(ByVal value As String)
            _currencycode = value
        End Set
    End Property
    Public Shared Property Country() As String
        Get
            Return _country
        End Get
        Set(ByVal value As String)
            _country = value
        End Set
    End Property
    ''' <summary>
    ''' Joins StartupPath directly with the setting value, so that value must start with a path
    ''' separator. A load error is swallowed and the flag stays False. Once True, the file is never
    ''' reloaded.
    ''' </summary>
    Public Shared Function loadUserSettings() As Boolean
        Try
            If Not flgUserSettings Then
                UserSettingsFilePath = Application.StartupPath & My.Settings.UserSettingsFile
                oXmlUserSettings.Load(UserSettingsFilePath)

                flgUserSettings = True
            End If
            Return flgUserSettings
        Catch ex As Exception
            Return flgUserSettings
        End Try
    End Function
    ''' <summary>
    ''' Reloads the file on every call, with no cached flag. A missing or malformed file gives
    ''' False.
    ''' </summary>
    Public Shared Function LoadCarsDataFile() As Boolean
        Try
            oXmlCarsData.Load(Application.StartupPath & "\Database_Layer\" & "Cars.xml")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function LoadHotelsDataFile() As Boolean
        Try
            oXmlHotelsData.Load(Application.StartupPath & "\Database_Layer\" & "Hotels.xml")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function LoadMISCDataFile() As Boolean
        Try
            oXmlMISCData.Load(Application.StartupPath & "\Database_Layer\" & "misc.xml")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Path is built the same way as in loadUserSettings.
    ''' </summary>
    Public Shared Function loadAirClassFile() As Boolean
        Try
            If Not flgAirClass Then
                oXmlAirClass.Load(Application.StartupPath & My.Settings.AirClassFile)
                flgAirClass = True
            End If
            Return flgAirClass
        Catch ex As Exception
            Return flgAirClass
        End Try
    End Function
    ''' <summary>
    ''' Uses BaseDirectory rather than StartupPath and has no Try, so a load error reaches the
    ''' caller.
    ''' </summary>
    Public Shared Sub loadCountriesFile()
        oXmlCountryClass.Load(System.AppDomain.CurrentDomain.BaseDirectory & My.Settings.CountriesFile)
    End Sub

    ''' <summary>
    ''' Reads COMMISSION from the first ITEM whose CXR matches, and also whose CLASS matches when a
    ''' class is given. Under On Error Resume Next a missing node makes InnerText fail silently, so
    ''' Comm_Perc stays empty and "0" is returned. Numeric text passes through Double, so "7.5"
    ''' comes back as "7.5".
    ''' </summary>
    Public Shared Function Return_Commission_from_Airclass(ByVal lAirline As String, Optional ByVal lClass As String = "") As String
        Dim Comm_Perc As String = ""
        Dim Retval As Double = 0.0
        On Error Resume Next
        If lClass = "" Then
            Comm_Perc = oXmlAirClass.SelectSingleNode("//ITEM[CXR='" & lAirline & "']/COMMISSION").InnerText
        Else
            Comm_Perc = oXmlAirClass.SelectSingleNode("//ITEM[CXR='" & lAirline & "'][CLASS='" & lClass & "']/COMMISSION").InnerText
        End If

        If IsNumeric(Comm_Perc) Then Retval = Comm_Perc
        Return Retval
    End Function

    ''' <summary>
    ''' Expects yyyyMMdd text and formats it with the current culture's long date pattern. If the
    ''' parts do not form a date, the text is rearranged instead: "12345678" has month 56, so it
    ''' returns "78-56-1234". Input shorter than six characters also throws inside the Catch, and
    ''' that error reaches the caller.
    ''' </summary>
    Public Shared Function getFormattedDate(ByVal dt As String) As String
        Try
            Dim parsedDate As New Date(dt.Substring(0, 4), dt.Substring(4, 2), dt.Substring(6))
            Return parsedDate.ToString("D")
        Catch ex As Exception
            Return dt.Substring(6) & "-" & dt.Substring(4, 2) & "-" & dt.Substring(0, 4)
        End Try
    End Function
    ''' <summary>
    ''' Same parsing and fallback as the other overload, but the result uses the "ddd, MMM d, yyyy"
    ''' pattern.
    ''' </summary>
    Public Shared Function getFormattedDate(ByVal dt As String, ByVal ShortDate As Boolean) As String
        Try
            Dim parsedDate As New Date(dt.Substring(0, 4), dt.Substring(4, 2), dt.Substring(6))
            Return parsedDate.ToString("ddd, MMM d, yyyy")
        Catch ex As Exception
            Return dt.Substring(6) & "-" & dt.Substring(4, 2) & "-" & dt.Substring(0, 4)
        End Try
    End Function
    ''' <summary>
    ''' Copies the first CurCode element's text into CurrencyCode.
    ''' </summary>
    Public Shared Sub set_Properties()
        ' Throws if the user settings do not load or have no CurCode element.
        loadUserSettings()
        CurrencyCode = oXmlUserSettings.GetElementsByTagName("CurCode").Item(0).InnerText
    End Sub

    '----------------------------------------------------------------------
    ' FORMATTING AND STRING REPLACING FUNCTIONS
    '----------------------------------------------------------------------
    Public Shared Function convert_to_caps(ByVal string_to_convert) As String
        ' The parameter is an untyped Object compared with the character range "a" to "z". A
        ' single lower-case letter such as "q" becomes "Q", and a value such as "5" is returned
        ' unchanged.
        Select Case string_to_convert
            Case "a"c To "z"c
                string_to_convert = string_to_convert.ToString.ToUpper
        End Select


        Return string_to_convert
    End Function
    ''' <summary>
    ''' Slides a window of Len(Chars) one position at a time, so overlapping matches are counted:
    ''' "aaa" with "aa" gives 2. An empty OrigString returns the default 0. Matching ignores case
    ''' unless CaseSensitive is True.
    ''' </summary>
    Public Shared Function CharCount(ByVal OrigString As String, ByVal Chars As String, Optional ByVal CaseSensitive As Boolean = False) As Long

        Dim lOrigLen As Long
        Dim lCharLen As Long
        Dim lLastPossible As Long
        Dim i As Long
        Dim sTemp As String
        Dim bytComp As Byte

        If OrigString = "" Then
            Exit Function
        End If

        lOrigLen = Len(OrigString)

        lCharLen = Len(Chars)
        ' Last start position where Chars still fits. When Chars is longer than OrigString this is
        ' zero or less, the loop does not run, and the count is 0.
        lLastPossible = lOrigLen - lCharLen + 1
        bytComp = IIf(CaseSensitive, vbBinaryCompare, vbTextCompare)

        For i = 1 To lLastPossible
            sTemp = Mid$(OrigString, i, lCharLen)
            If StrComp(sTemp, Chars, bytComp) = 0 Then
                CharCount = CharCount + 1
            End If

        Next

    End Function
    ''' <summary>
    ''' Returns the 1-based position where the Repeated_Index-th occurrence of Chars starts. For
    ''' "a,b,c" with "," and 2, commas are found at 2 and 4, so the result is 4. It returns 0 when
    ''' there are too few occurrences or when the index is zero or negative.
    ''' </summary>
    Public Shared Function Char_Repeat_Index(ByVal OrigString As String, ByVal Chars As String, ByVal Repeated_Index As Integer, Optional ByVal CaseSensitive As Boolean = False) As Long

        Dim lOrigLen As Long
        Dim lCharLen As Long
        Dim lLastPossible As Long
        Dim i As Long
        Dim sTemp As String
        Dim bytComp As Byte
        Dim iTempNum As Long

        If Repeated_Index = 0 Then
            Char_Repeat_Index = 0
            Exit Function
        End If
        If OrigString = "" Then
            Exit Function
        End If

        lOrigLen = Len(OrigString)

        lCharLen = Len(Chars)
        lLastPossible = lOrigLen - lCharLen + 1
        bytComp = IIf(CaseSensitive, vbBinaryCompare, vbTextCompare)

        For i = 1 To lLastPossible
            sTemp = Mid$(OrigString, i, lCharLen)
            If StrComp(sTemp, Chars, bytComp) = 0 Then
                iTempNum = iTempNum + 1
            End If
            ' The count can reach the target only on an iteration that just matched, so i is the
            ' start of that occurrence.
            If iTempNum = Repeated_Index Then
                Char_Repeat_Index = i
                Exit Function
            End If

        Next
        Char_Repeat_Index = 0

    End Function
    ''' <summary>
    ''' Returns the Distinct Values in an Array
    ''' </summary>
    Public Shared Function GetDistinctValues(Of T)(ByVal array() As T) As T()
        '// Create a list to store the distinct values
        Dim list As New List(Of T)
        ' Keeps values in first-seen order. Contains scans the whole list each time, so cost grows
        ' with the square of the array length.
        For x As Integer = 0 To array.Length - 1
            '// Check if the value already exists
            If list.Contains(array(x)) Then
                '// Skip this value if it already exists
                Continue For
            End If
            '// Add the distinct value to the list
            list.Add(array(x))
        Next
        '// Return the array of distinct values
        Return list.ToArray
    End Function
    Public Shared Function Send_FP_Command(ByVal FP_Command As String, ByVal Return_Cmd_Text As Boolean) As String
        ' CreateObject runs outside the Try, so a failure to create the COM object reaches the
        ' caller instead of showing a message box.
        Dim fpObject As Object = CreateObject("DAT32COM.TERMINALEMULATION")
        Dim fpResponseXML As Object
        Try
            ' The command is sent wrapped in a FORMAT element, and the response is read back as
            ' text.
            fpObject.MakeEntry("<FORMAT>" & FP_Command & "</FORMAT>")
            fpResponseXML = fpObject.ResponseXML.ToString
            fpObject = Nothing
            Return fpResponseXML
        Catch ex As Exception
            ' Errors from the COM call are shown to the user, and the function returns Nothing.
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Shared Function Send_FP_Command(ByVal FP_Command As String) As XmlDocument
        Dim fpObject As Object = CreateObject("DAT32COM.TERMINALEMULATION")
        Try
            fpObject.MakeEntry("<FORMAT>" & FP_Command & "</FORMAT>")
            ' Parses the response into the shared objXmldoc, so each call returns the same
            ' document object.
            objXmldoc.LoadXml(fpObject.ResponseXML.ToString)
            fpObject = Nothing
            Return objXmldoc
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
