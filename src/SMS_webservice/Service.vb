' Acts as a SOAP client for a remote SMS and application service, turning each local call into a
' SOAP request sent over HTTP to an endpoint read from application settings. Each remote operation
' appears in three forms. A blocking function calls Invoke and casts the first result; an Async
' pair starts the same call with InvokeAsync; a private completion handler raises a matching
' Completed event. The handlers' delegates are cached in per-operation fields on first use. The
' Url and UseDefaultCredentials properties share one flag, so default credentials switched on
' automatically for a local endpoint are switched off again when the endpoint moves to a non-local
' one.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SMS_webservice
    
    ''' <summary>
    ''' The binding attribute gives every SOAP method below one binding name and XML namespace. The
    ''' same namespace is repeated in each method's SOAP action and in its request and response
    ''' namespaces, so all of these must change together or the server will not recognise the
    ''' messages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://sms-gateway.example/webservices/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks are created by each Async overload on its first use and kept in
        ''' these fields, so every later async call of that operation on this instance reuses one
        ''' delegate. The sixteen fields that follow hold the delegates for the other operations in
        ''' the same way.
        ''' </summary>
        Private Return_Expiry_DateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Insert_First_Login_DateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getServer_DateTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getQuotaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReminderReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateGeneric_AppUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateUserGTIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Check_Application_VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Check_File_VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_Application_AdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_Application_Active_Ad_NamesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_Application_Default_AdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_Application_Ad_By_IDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Return_Print_AdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential choice counts as deliberate, either set by a caller through
        ''' UseDefaultCredentials or by the constructor for a non-local endpoint. While it is False,
        ''' the Url setter may clear default credentials that the constructor switched on for a
        ''' local endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Loads the endpoint from application settings through the shadowed Url setter, then
        ''' chooses credentials. A local endpoint, as judged by IsLocalFileSystemWebService, gets
        ''' default credentials automatically. Any other endpoint keeps the base default, and the
        ''' choice is marked deliberate so later Url changes never alter it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.Boomerang.My.MySettings.Default.Boomerang_SMS_webservice_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True as
                ' a side effect. The next line must stay after this one, because it puts the flag
                ' back to False and so marks this choice as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the choice deliberate here means the Url setter's clearing rule never
                ' fires for an instance that started on a non-local endpoint.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that switching endpoints can undo credentials that were enabled
        ''' automatically. Code holding a reference typed as the base class reaches the base
        ''' property directly and skips this rule.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current endpoint is local, credentials were set
                ' automatically, and the new endpoint is not local. Example: moving from localhost
                ' on port 8080 to a remote host clears default credentials. Moving from localhost
                ' 8080 to localhost 9090 keeps them, because the new URL is still local. Clearing
                ' leaves the flag False, and a later move back to a local endpoint does not switch
                ' credentials on again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly rather than the shadowed property, so the flag is not
                    ' flipped to True and the choice stays marked as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the check, because the check must read the old
                ' endpoint from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a caller made a deliberate choice. After
        ''' any assignment through this property, even one that repeats the current value, Url
        ''' changes leave credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised by its private handler once the matching Async call ends,
        ''' whether it succeeded, failed or was cancelled. The arguments carry Error, Cancelled and
        ''' UserState next to the results, so subscribers should look at Error and Cancelled before
        ''' using a result. No event is raised for an operation that has no subscriber.
        ''' </summary>
        Public Event Return_Expiry_DateCompleted As Return_Expiry_DateCompletedEventHandler
        
        Public Event Insert_First_Login_DateCompleted As Insert_First_Login_DateCompletedEventHandler
        
        Public Event getServer_DateTimeCompleted As getServer_DateTimeCompletedEventHandler
        
        Public Event getQuotaCompleted As getQuotaCompletedEventHandler
        
        Public Event SaveMessageCompleted As SaveMessageCompletedEventHandler
        
        Public Event SaveSMSCompleted As SaveSMSCompletedEventHandler
        
        Public Event ReminderReportCompleted As ReminderReportCompletedEventHandler
        
        Public Event ValidateGeneric_AppUserCompleted As ValidateGeneric_AppUserCompletedEventHandler
        
        Public Event ValidateUserCompleted As ValidateUserCompletedEventHandler
        
        Public Event ValidateUserGTIDCompleted As ValidateUserGTIDCompletedEventHandler
        
        Public Event Check_Application_VersionCompleted As Check_Application_VersionCompletedEventHandler
        
        Public Event Check_File_VersionCompleted As Check_File_VersionCompletedEventHandler
        
        Public Event Return_Application_AdCompleted As Return_Application_AdCompletedEventHandler
        
        Public Event Return_Application_Active_Ad_NamesCompleted As Return_Application_Active_Ad_NamesCompletedEventHandler
        
        Public Event Return_Application_Default_AdCompleted As Return_Application_Default_AdCompletedEventHandler
        
        Public Event Return_Application_Ad_By_IDCompleted As Return_Application_Ad_By_IDCompletedEventHandler
        
        Public Event Return_Print_AdCompleted As Return_Print_AdCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces must match the service contract. In wrapped literal
        ''' style, the request element takes the operation name and each parameter is sent as a
        ''' child element named after the parameter. Renaming a parameter therefore changes the
        ''' message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Expiry_Date", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Expiry_Date(ByVal AppID As String, ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            ' Invoke looks up this method by the name string to read its SOAP attribute, then
            ' serializes the array by position against the parameter list. The string must
            ' therefore equal the method name, and the array must follow the signature. A SOAP
            ' fault returned by the server surfaces as a SoapException thrown from this call.
            Dim results() As Object = Me.Invoke("Return_Expiry_Date", New Object() {AppID, UserName, Password})
            ' The first element of the response array is the return value, here a DataSet rebuilt
            ' from the XML reply. Should that element be Nothing, the cast passes Nothing through
            ' rather than throwing, so callers should check before touching its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload has no user state. Its completion arrives with UserState Nothing, so it
        ''' cannot be told apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub Return_Expiry_DateAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String)
            Me.Return_Expiry_DateAsync(AppID, UserName, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. The base class sends the request and later calls the
        ''' cached callback with an InvokeCompletedEventArgs, posted to the synchronization context
        ''' that was current when the call began; in a UI application the event therefore arrives on
        ''' the UI thread. The base class refuses a second outstanding call that reuses the same
        ''' userState object, so concurrent calls need distinct state objects.
        ''' </summary>
        Public Overloads Sub Return_Expiry_DateAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' The delegate is built only on the first async call and reused afterwards, so
            ' repeated calls do not allocate a new one.
            If (Me.Return_Expiry_DateOperationCompleted Is Nothing) Then
                Me.Return_Expiry_DateOperationCompleted = AddressOf Me.OnReturn_Expiry_DateOperationCompleted
            End If
            Me.InvokeAsync("Return_Expiry_Date", New Object() {AppID, UserName, Password}, Me.Return_Expiry_DateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call ends. SendOrPostCallback passes its argument as Object, so the
        ''' base class's InvokeCompletedEventArgs must be cast back before use.
        ''' </summary>
        Private Sub OnReturn_Expiry_DateOperationCompleted(ByVal arg As Object)
            ' Return_Expiry_DateCompletedEvent is the hidden field Visual Basic creates to hold
            ' the event's subscribers. Checking it skips building arguments when nobody listens;
            ' in that case the outcome, including any error, is dropped without notice.
            If (Not (Me.Return_Expiry_DateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into arguments specific to
                ' this operation, so subscribers get a DataSet-typed result rather than a raw
                ' object array.
                RaiseEvent Return_Expiry_DateCompleted(Me, New Return_Expiry_DateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Expiry_Days is an Integer and is sent as an XML int element. The returned String is
        ''' whatever text the server chooses, and nothing here interprets it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Insert_First_Login_Date", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Insert_First_Login_Date(ByVal AppID As String, ByVal UserName As String, ByVal Password As String, ByVal Expiry_Days As Integer) As String
            ' The four values must stay in the order AppID, UserName, Password, Expiry_Days,
            ' because Invoke matches the array to this method's parameters by position.
            Dim results() As Object = Me.Invoke("Insert_First_Login_Date", New Object() {AppID, UserName, Password, Expiry_Days})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Insert_First_Login_DateAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String, ByVal Expiry_Days As Integer)
            Me.Insert_First_Login_DateAsync(AppID, UserName, Password, Expiry_Days, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same start pattern as the other Async overloads. The Integer argument is
        ''' boxed into the Object array and serialized when the request is built.
        ''' </summary>
        Public Overloads Sub Insert_First_Login_DateAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String, ByVal Expiry_Days As Integer, ByVal userState As Object)
            If (Me.Insert_First_Login_DateOperationCompleted Is Nothing) Then
                Me.Insert_First_Login_DateOperationCompleted = AddressOf Me.OnInsert_First_Login_DateOperationCompleted
            End If
            Me.InvokeAsync("Insert_First_Login_Date", New Object() {AppID, UserName, Password, Expiry_Days}, Me.Insert_First_Login_DateOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsert_First_Login_DateOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the server's String reply to this call is discarded.
            If (Not (Me.Insert_First_Login_DateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Insert_First_Login_DateCompleted(Me, New Insert_First_Login_DateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no arguments, so the wrapped request is an empty element named
        ''' after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/getServer_DateTime", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getServer_DateTime() As Date
            ' New Object(-1) {} declares an array whose upper bound is -1, which means zero
            ' elements, matching the empty parameter list.
            Dim results() As Object = Me.Invoke("getServer_DateTime", New Object(-1) {})
            ' Date is a value type, so a Nothing first result would become the default Date
            ' (January 1 of year 1) instead of failing. A zero date therefore usually means no
            ' value came back, rather than a real server time.
            Return CType(results(0),Date)
        End Function
        
        Public Overloads Sub getServer_DateTimeAsync()
            Me.getServer_DateTimeAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same zero-length argument array as the blocking call; only the completion path
        ''' differs.
        ''' </summary>
        Public Overloads Sub getServer_DateTimeAsync(ByVal userState As Object)
            If (Me.getServer_DateTimeOperationCompleted Is Nothing) Then
                Me.getServer_DateTimeOperationCompleted = AddressOf Me.OngetServer_DateTimeOperationCompleted
            End If
            Me.InvokeAsync("getServer_DateTime", New Object(-1) {}, Me.getServer_DateTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OngetServer_DateTimeOperationCompleted(ByVal arg As Object)
            If (Not (Me.getServer_DateTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the server time as their typed result, or carry Error
                ' if the call failed.
                RaiseEvent getServer_DateTimeCompleted(Me, New getServer_DateTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks for quota data for one account. Only the user name and password are sent, as
        ''' elements named UserName and Password.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/getQuota", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getQuota(ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            ' The user name and password go in the message body on every call that needs them,
            ' because this class keeps no login state between calls.
            Dim results() As Object = Me.Invoke("getQuota", New Object() {UserName, Password})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getQuotaAsync(ByVal UserName As String, ByVal Password As String)
            Me.getQuotaAsync(UserName, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call sends the credentials again. Nothing from an earlier getQuota call is reused.
        ''' </summary>
        Public Overloads Sub getQuotaAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.getQuotaOperationCompleted Is Nothing) Then
                Me.getQuotaOperationCompleted = AddressOf Me.OngetQuotaOperationCompleted
            End If
            Me.InvokeAsync("getQuota", New Object() {UserName, Password}, Me.getQuotaOperationCompleted, userState)
        End Sub
        
        Private Sub OngetQuotaOperationCompleted(ByVal arg As Object)
            If (Not (Me.getQuotaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches subscribers only through these arguments; there is no other
                ' place the async result is stored.
                RaiseEvent getQuotaCompleted(Me, New getQuotaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes seven parameters. The Boolean and Date values are serialized as XML boolean and
        ''' dateTime elements, next to the five String elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/SaveMessage", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveMessage(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date) As String
            ' The array order must match the signature: UserName, Password, MobileNo, TextMsg,
            ' ApplicationID, ReminderSent, SMSDueTime. Swapping two of the String arguments would
            ' still compile but would send each value under the wrong element name.
            Dim results() As Object = Me.Invoke("SaveMessage", New Object() {UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SaveMessageAsync(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date)
            Me.SaveMessageAsync(UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the same seven-element array as the blocking call, so the two paths send
        ''' identical messages for the same inputs.
        ''' </summary>
        Public Overloads Sub SaveMessageAsync(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date, ByVal userState As Object)
            If (Me.SaveMessageOperationCompleted Is Nothing) Then
                Me.SaveMessageOperationCompleted = AddressOf Me.OnSaveMessageOperationCompleted
            End If
            Me.InvokeAsync("SaveMessage", New Object() {UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime}, Me.SaveMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String reply is passed to subscribers unchanged; any meaning it has comes
                ' from the server.
                RaiseEvent SaveMessageCompleted(Me, New SaveMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same parameters as SaveMessage plus GTID as an eighth element. The server treats
        ''' the two as separate operations, chosen by the SOAP action, so calling one never reaches
        ''' the other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/SaveSMS", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSMS(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date, ByVal GTID As String) As String
            ' GTID must stay last in the array, because it is the last parameter of the signature.
            Dim results() As Object = Me.Invoke("SaveSMS", New Object() {UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime, GTID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SaveSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date, ByVal GTID As String)
            Me.SaveSMSAsync(UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime, GTID, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes after GTID and is never sent to the server. It only travels back in the
        ''' completion arguments.
        ''' </summary>
        Public Overloads Sub SaveSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal MobileNo As String, ByVal TextMsg As String, ByVal ApplicationID As String, ByVal ReminderSent As Boolean, ByVal SMSDueTime As Date, ByVal GTID As String, ByVal userState As Object)
            If (Me.SaveSMSOperationCompleted Is Nothing) Then
                Me.SaveSMSOperationCompleted = AddressOf Me.OnSaveSMSOperationCompleted
            End If
            Me.InvokeAsync("SaveSMS", New Object() {UserName, Password, MobileNo, TextMsg, ApplicationID, ReminderSent, SMSDueTime, GTID}, Me.SaveSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the String reply or with Error; subscribers cannot tell from the
                ' reply alone which operation produced it, so a shared handler needs UserState.
                RaiseEvent SaveSMSCompleted(Me, New SaveSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ReminderStatus is an Integer passed through unchanged. The values it accepts are decided
        ''' by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/ReminderReport", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReminderReport(ByVal UserName As String, ByVal Password As String, ByVal ReminderStatus As Integer) As System.Data.DataSet
            ' The Integer is boxed into the Object array; the serializer writes it as an int
            ' element named ReminderStatus.
            Dim results() As Object = Me.Invoke("ReminderReport", New Object() {UserName, Password, ReminderStatus})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ReminderReportAsync(ByVal UserName As String, ByVal Password As String, ByVal ReminderStatus As Integer)
            Me.ReminderReportAsync(UserName, Password, ReminderStatus, Nothing)
        End Sub
        
        ''' <summary>
        ''' The report arrives as a DataSet in the completion arguments, in the same way as the
        ''' blocking call's return value.
        ''' </summary>
        Public Overloads Sub ReminderReportAsync(ByVal UserName As String, ByVal Password As String, ByVal ReminderStatus As Integer, ByVal userState As Object)
            If (Me.ReminderReportOperationCompleted Is Nothing) Then
                Me.ReminderReportOperationCompleted = AddressOf Me.OnReminderReportOperationCompleted
            End If
            Me.InvokeAsync("ReminderReport", New Object() {UserName, Password, ReminderStatus}, Me.ReminderReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnReminderReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReminderReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReminderReportCompleted(Me, New ReminderReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an application identifier together with the user name and password, in that order,
        ''' and returns the server's String reply unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/ValidateGeneric_AppUser", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateGeneric_AppUser(ByVal AppID As String, ByVal UserName As String, ByVal Password As String) As String
            ' The argument order AppID, UserName, Password must follow the signature, because all
            ' three are Strings and a swap would not be caught when compiling.
            Dim results() As Object = Me.Invoke("ValidateGeneric_AppUser", New Object() {AppID, UserName, Password})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ValidateGeneric_AppUserAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String)
            Me.ValidateGeneric_AppUserAsync(AppID, UserName, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Mirrors the blocking call's array exactly, so both paths send the same message.
        ''' </summary>
        Public Overloads Sub ValidateGeneric_AppUserAsync(ByVal AppID As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.ValidateGeneric_AppUserOperationCompleted Is Nothing) Then
                Me.ValidateGeneric_AppUserOperationCompleted = AddressOf Me.OnValidateGeneric_AppUserOperationCompleted
            End If
            Me.InvokeAsync("ValidateGeneric_AppUser", New Object() {AppID, UserName, Password}, Me.ValidateGeneric_AppUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateGeneric_AppUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateGeneric_AppUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateGeneric_AppUserCompleted(Me, New ValidateGeneric_AppUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only a user name and password, with no application identifier, unlike
        ''' ValidateGeneric_AppUser.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/ValidateUser", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateUser(ByVal UserName As String, ByVal Password As String) As String
            ' The reply is a String; this class does not turn it into a success or failure flag.
            Dim results() As Object = Me.Invoke("ValidateUser", New Object() {UserName, Password})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ValidateUserAsync(ByVal UserName As String, ByVal Password As String)
            Me.ValidateUserAsync(UserName, Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Callers that check several users at once need distinct userState objects, because the
        ''' base class refuses to run two calls with the same state.
        ''' </summary>
        Public Overloads Sub ValidateUserAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.ValidateUserOperationCompleted Is Nothing) Then
                Me.ValidateUserOperationCompleted = AddressOf Me.OnValidateUserOperationCompleted
            End If
            Me.InvokeAsync("ValidateUser", New Object() {UserName, Password}, Me.ValidateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateUserCompleted(Me, New ValidateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only a GTID, with no user name or password, and gets the reply back as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/ValidateUserGTID", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateUserGTID(ByVal GTID As String) As System.Data.DataSet
            ' The one-element array holds GTID; an empty or Nothing GTID is sent as given, with no
            ' check here.
            Dim results() As Object = Me.Invoke("ValidateUserGTID", New Object() {GTID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ValidateUserGTIDAsync(ByVal GTID As String)
            Me.ValidateUserGTIDAsync(GTID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSet result reaches subscribers through ValidateUserGTIDCompleted only.
        ''' </summary>
        Public Overloads Sub ValidateUserGTIDAsync(ByVal GTID As String, ByVal userState As Object)
            If (Me.ValidateUserGTIDOperationCompleted Is Nothing) Then
                Me.ValidateUserGTIDOperationCompleted = AddressOf Me.OnValidateUserGTIDOperationCompleted
            End If
            Me.InvokeAsync("ValidateUserGTID", New Object() {GTID}, Me.ValidateUserGTIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateUserGTIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateUserGTIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateUserGTIDCompleted(Me, New ValidateUserGTIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an application identifier and returns whatever version data the server provides as
        ''' a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Check_Application_Version", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Check_Application_Version(ByVal AppID As String) As System.Data.DataSet
            ' Blocks until the server replies or the request fails. Faults surface as exceptions
            ' from Invoke.
            Dim results() As Object = Me.Invoke("Check_Application_Version", New Object() {AppID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Check_Application_VersionAsync(ByVal AppID As String)
            Me.Check_Application_VersionAsync(AppID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lets a caller check the version without holding up its thread; the reply comes back
        ''' through Check_Application_VersionCompleted.
        ''' </summary>
        Public Overloads Sub Check_Application_VersionAsync(ByVal AppID As String, ByVal userState As Object)
            If (Me.Check_Application_VersionOperationCompleted Is Nothing) Then
                Me.Check_Application_VersionOperationCompleted = AddressOf Me.OnCheck_Application_VersionOperationCompleted
            End If
            Me.InvokeAsync("Check_Application_Version", New Object() {AppID}, Me.Check_Application_VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheck_Application_VersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.Check_Application_VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Check_Application_VersionCompleted(Me, New Check_Application_VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pairs an application identifier with a file name, sent in that order as elements named
        ''' AppID and FileName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Check_File_Version", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Check_File_Version(ByVal AppID As String, ByVal FileName As String) As System.Data.DataSet
            ' The file name is sent as plain text; no path handling or normalisation happens
            ' before sending.
            Dim results() As Object = Me.Invoke("Check_File_Version", New Object() {AppID, FileName})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Check_File_VersionAsync(ByVal AppID As String, ByVal FileName As String)
            Me.Check_File_VersionAsync(AppID, FileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each file checked concurrently needs its own userState object, which also tells the
        ''' completion events apart.
        ''' </summary>
        Public Overloads Sub Check_File_VersionAsync(ByVal AppID As String, ByVal FileName As String, ByVal userState As Object)
            If (Me.Check_File_VersionOperationCompleted Is Nothing) Then
                Me.Check_File_VersionOperationCompleted = AddressOf Me.OnCheck_File_VersionOperationCompleted
            End If
            Me.InvokeAsync("Check_File_Version", New Object() {AppID, FileName}, Me.Check_File_VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheck_File_VersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.Check_File_VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Check_File_VersionCompleted(Me, New Check_File_VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Ad_Date is serialized as an XML dateTime next to the application identifier.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Application_Ad", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Application_Ad(ByVal AppID As String, ByVal Ad_Date As Date) As System.Data.DataSet
            ' The array order AppID, Ad_Date must match the signature; here the types differ, so a
            ' swap would change which element each value goes into.
            Dim results() As Object = Me.Invoke("Return_Application_Ad", New Object() {AppID, Ad_Date})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Return_Application_AdAsync(ByVal AppID As String, ByVal Ad_Date As Date)
            Me.Return_Application_AdAsync(AppID, Ad_Date, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Date argument is boxed in the Object array just as in the blocking call.
        ''' </summary>
        Public Overloads Sub Return_Application_AdAsync(ByVal AppID As String, ByVal Ad_Date As Date, ByVal userState As Object)
            If (Me.Return_Application_AdOperationCompleted Is Nothing) Then
                Me.Return_Application_AdOperationCompleted = AddressOf Me.OnReturn_Application_AdOperationCompleted
            End If
            Me.InvokeAsync("Return_Application_Ad", New Object() {AppID, Ad_Date}, Me.Return_Application_AdOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturn_Application_AdOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_Application_AdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_Application_AdCompleted(Me, New Return_Application_AdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes four parameters: the application identifier, a date and two location codes. All
        ''' are sent exactly as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Application_Active_Ad_Names", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Application_Active_Ad_Names(ByVal AppID As String, ByVal Ad_Date As Date, ByVal City_Code As String, ByVal Country_Code As String) As System.Data.DataSet
            ' City_Code and Country_Code are both Strings, so their order in the array must be
            ' kept by hand to match the signature.
            Dim results() As Object = Me.Invoke("Return_Application_Active_Ad_Names", New Object() {AppID, Ad_Date, City_Code, Country_Code})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Return_Application_Active_Ad_NamesAsync(ByVal AppID As String, ByVal Ad_Date As Date, ByVal City_Code As String, ByVal Country_Code As String)
            Me.Return_Application_Active_Ad_NamesAsync(AppID, Ad_Date, City_Code, Country_Code, Nothing)
        End Sub
        
        ''' <summary>
        ''' The four arguments and userState are passed in the same order as the blocking call, with
        ''' userState kept out of the message.
        ''' </summary>
        Public Overloads Sub Return_Application_Active_Ad_NamesAsync(ByVal AppID As String, ByVal Ad_Date As Date, ByVal City_Code As String, ByVal Country_Code As String, ByVal userState As Object)
            If (Me.Return_Application_Active_Ad_NamesOperationCompleted Is Nothing) Then
                Me.Return_Application_Active_Ad_NamesOperationCompleted = AddressOf Me.OnReturn_Application_Active_Ad_NamesOperationCompleted
            End If
            Me.InvokeAsync("Return_Application_Active_Ad_Names", New Object() {AppID, Ad_Date, City_Code, Country_Code}, Me.Return_Application_Active_Ad_NamesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturn_Application_Active_Ad_NamesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_Application_Active_Ad_NamesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_Application_Active_Ad_NamesCompleted(Me, New Return_Application_Active_Ad_NamesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Needs only the application identifier and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Application_Default_Ad", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Application_Default_Ad(ByVal AppID As String) As System.Data.DataSet
            ' The one-element array holds AppID; nothing else is sent.
            Dim results() As Object = Me.Invoke("Return_Application_Default_Ad", New Object() {AppID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Return_Application_Default_AdAsync(ByVal AppID As String)
            Me.Return_Application_Default_AdAsync(AppID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the lazy delegate pattern; only the first async call builds
        ''' OnReturn_Application_Default_AdOperationCompleted's delegate.
        ''' </summary>
        Public Overloads Sub Return_Application_Default_AdAsync(ByVal AppID As String, ByVal userState As Object)
            If (Me.Return_Application_Default_AdOperationCompleted Is Nothing) Then
                Me.Return_Application_Default_AdOperationCompleted = AddressOf Me.OnReturn_Application_Default_AdOperationCompleted
            End If
            Me.InvokeAsync("Return_Application_Default_Ad", New Object() {AppID}, Me.Return_Application_Default_AdOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturn_Application_Default_AdOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_Application_Default_AdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_Application_Default_AdCompleted(Me, New Return_Application_Default_AdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Selects by an application identifier and an ad identifier, both sent as Strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Application_Ad_By_ID", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Application_Ad_By_ID(ByVal AppID As String, ByVal AdID As String) As System.Data.DataSet
            ' AppID comes before AdID in the array, matching the signature; both are Strings, so
            ' the compiler would not catch a swap.
            Dim results() As Object = Me.Invoke("Return_Application_Ad_By_ID", New Object() {AppID, AdID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Return_Application_Ad_By_IDAsync(ByVal AppID As String, ByVal AdID As String)
            Me.Return_Application_Ad_By_IDAsync(AppID, AdID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Pending calls can be cancelled through CancelAsync by passing the same userState object
        ''' given here.
        ''' </summary>
        Public Overloads Sub Return_Application_Ad_By_IDAsync(ByVal AppID As String, ByVal AdID As String, ByVal userState As Object)
            If (Me.Return_Application_Ad_By_IDOperationCompleted Is Nothing) Then
                Me.Return_Application_Ad_By_IDOperationCompleted = AddressOf Me.OnReturn_Application_Ad_By_IDOperationCompleted
            End If
            Me.InvokeAsync("Return_Application_Ad_By_ID", New Object() {AppID, AdID}, Me.Return_Application_Ad_By_IDOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturn_Application_Ad_By_IDOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_Application_Ad_By_IDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_Application_Ad_By_IDCompleted(Me, New Return_Application_Ad_By_IDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the application identifier, a date and the PCC value, in that order, and returns
        ''' the reply as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sms-gateway.example/webservices/Return_Print_Ad", RequestNamespace:="http://sms-gateway.example/webservices/", ResponseNamespace:="http://sms-gateway.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Print_Ad(ByVal AppID As String, ByVal Curr_Date As Date, ByVal PCC As String) As System.Data.DataSet
            ' Curr_Date is sent exactly as passed; this class does not substitute the current
            ' time.
            Dim results() As Object = Me.Invoke("Return_Print_Ad", New Object() {AppID, Curr_Date, PCC})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub Return_Print_AdAsync(ByVal AppID As String, ByVal Curr_Date As Date, ByVal PCC As String)
            Me.Return_Print_AdAsync(AppID, Curr_Date, PCC, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same start pattern as the other Async overloads, with the date boxed into
        ''' the argument array.
        ''' </summary>
        Public Overloads Sub Return_Print_AdAsync(ByVal AppID As String, ByVal Curr_Date As Date, ByVal PCC As String, ByVal userState As Object)
            If (Me.Return_Print_AdOperationCompleted Is Nothing) Then
                Me.Return_Print_AdOperationCompleted = AddressOf Me.OnReturn_Print_AdOperationCompleted
            End If
            Me.InvokeAsync("Return_Print_Ad", New Object() {AppID, Curr_Date, PCC}, Me.Return_Print_AdOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturn_Print_AdOperationCompleted(ByVal arg As Object)
            If (Not (Me.Return_Print_AdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_Print_AdCompleted(Me, New Return_Print_AdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the outstanding async call that was started with this same userState object. It
        ''' is Shadows rather than Overrides, so a call through a base-typed reference goes straight
        ''' to the base method, which does the same work.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is localhost, in any letter case, and its port
        ''' is 1024 or higher. Example: host LOCALHOST on port 8080 gives True. Host localhost on
        ''' port 80 gives False, as does any other host name, including a loopback address written
        ''' as digits.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL is never treated as local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a string that is not an absolute URI, so a relative
            ' or malformed endpoint fails here, inside the constructor or the Url setter, before
            ' any request is sent. A URL that names no port reports its scheme's default, 80 for
            ' http or 443 for https, so such URLs are never treated as local.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
