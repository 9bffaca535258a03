' Completion delegates and event arguments of the Service proxy's Async calls.
Namespace SMS_webservice

    ''' <summary>
    ''' Handler type for the completion event of the asynchronous Return_Expiry_Date call. Handlers
    ''' read the outcome through e.Result, e.Error and e.Cancelled.
    ''' </summary>
    Public Delegate Sub Return_Expiry_DateCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Expiry_DateCompletedEventArgs)

    ''' <summary>
    ''' Carries the outcome of one Return_Expiry_Date call. The constructor is Friend, so only code
    ''' in this assembly creates it. The error, cancel flag and caller state go to
    ''' AsyncCompletedEventArgs.
    ''' </summary>
    Public Class Return_Expiry_DateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the call's return values, of which only element 0 is read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws instead of returning when the call failed or was cancelled. A failure
                ' gives a TargetInvocationException that wraps Error, and a cancellation gives an
                ' InvalidOperationException. Test e.Error and e.Cancelled first to avoid this.
                Me.RaiseExceptionIfNecessary()
                ' Element 0 is cast to DataSet, so any other type there throws
                ' InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the completion of Insert_First_Login_Date. Its arguments follow the same
    ''' pattern, with a String result.
    ''' </summary>
    Public Delegate Sub Insert_First_Login_DateCompletedEventHandler(ByVal sender As Object, ByVal e As Insert_First_Login_DateCompletedEventArgs)

    Public Class Insert_First_Login_DateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType uses Visual Basic conversion rules, so a non-string value such as a number
                ' in element 0 comes back as its text.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the completion of getServer_DateTime. Its Result is a Date, not a reference
    ''' type.
    ''' </summary>
    Public Delegate Sub getServer_DateTimeCompletedEventHandler(ByVal sender As Object, ByVal e As getServer_DateTimeCompletedEventArgs)

    Public Class getServer_DateTimeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Date
            Get
                Me.RaiseExceptionIfNecessary()
                ' Date is a value type, so a Nothing in element 0 becomes the default Date instead
                ' of a null reference.
                Return CType(Me.results(0), Date)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of getQuota, whose result is a DataSet. UserState tells apart several calls
    ''' started at the same time with different state objects.
    ''' </summary>
    Public Delegate Sub getQuotaCompletedEventHandler(ByVal sender As Object, ByVal e As getQuotaCompletedEventArgs)

    Public Class getQuotaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reading this property after a failed getQuota call throws instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of SaveMessage. Result gives the service's text reply once the failure check
    ''' passes.
    ''' </summary>
    Public Delegate Sub SaveMessageCompletedEventHandler(ByVal sender As Object, ByVal e As SaveMessageCompletedEventArgs)

    Public Class SaveMessageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of SaveSMS. It is laid out like SaveMessage and also returns a String.
    ''' </summary>
    Public Delegate Sub SaveSMSCompletedEventHandler(ByVal sender As Object, ByVal e As SaveSMSCompletedEventArgs)

    Public Class SaveSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of ReminderReport. Result has the same DataSet type that BindDataGrid in
    ''' SMSUsageReport gets from the synchronous call.
    ''' </summary>
    Public Delegate Sub ReminderReportCompletedEventHandler(ByVal sender As Object, ByVal e As ReminderReportCompletedEventArgs)

    Public Class ReminderReportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of ValidateGeneric_AppUser. Its String reply is read through Result after the
    ''' usual error and cancel check.
    ''' </summary>
    Public Delegate Sub ValidateGeneric_AppUserCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateGeneric_AppUserCompletedEventArgs)

    Public Class ValidateGeneric_AppUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of ValidateUser, with a String result.
    ''' </summary>
    Public Delegate Sub ValidateUserCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateUserCompletedEventArgs)

    Public Class ValidateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of ValidateUserGTID. Unlike ValidateUser, its Result is a DataSet.
    ''' </summary>
    Public Delegate Sub ValidateUserGTIDCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateUserGTIDCompletedEventArgs)

    Public Class ValidateUserGTIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Check_Application_Version. Result returns the service's DataSet, cast from
    ''' element 0.
    ''' </summary>
    Public Delegate Sub Check_Application_VersionCompletedEventHandler(ByVal sender As Object, ByVal e As Check_Application_VersionCompletedEventArgs)

    Public Class Check_Application_VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Check_File_Version. It has the same DataSet result and failure behavior as
    ''' Check_Application_Version.
    ''' </summary>
    Public Delegate Sub Check_File_VersionCompletedEventHandler(ByVal sender As Object, ByVal e As Check_File_VersionCompletedEventArgs)

    Public Class Check_File_VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Return_Application_Ad, with a DataSet result.
    ''' </summary>
    Public Delegate Sub Return_Application_AdCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Application_AdCompletedEventArgs)

    Public Class Return_Application_AdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Return_Application_Active_Ad_Names. Result is a DataSet and throws on failure
    ''' or cancellation like the others.
    ''' </summary>
    Public Delegate Sub Return_Application_Active_Ad_NamesCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Application_Active_Ad_NamesCompletedEventArgs)

    Public Class Return_Application_Active_Ad_NamesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Return_Application_Default_Ad, with a DataSet result.
    ''' </summary>
    Public Delegate Sub Return_Application_Default_AdCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Application_Default_AdCompletedEventArgs)

    Public Class Return_Application_Default_AdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Return_Application_Ad_By_ID. The caller's userState comes back unchanged in
    ''' UserState.
    ''' </summary>
    Public Delegate Sub Return_Application_Ad_By_IDCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Application_Ad_By_IDCompletedEventArgs)

    Public Class Return_Application_Ad_By_IDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion of Return_Print_Ad, with a DataSet result. As in every class here, only
    ''' results(0) is exposed.
    ''' </summary>
    Public Delegate Sub Return_Print_AdCompletedEventHandler(ByVal sender As Object, ByVal e As Return_Print_AdCompletedEventArgs)

    Public Class Return_Print_AdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

End Namespace
