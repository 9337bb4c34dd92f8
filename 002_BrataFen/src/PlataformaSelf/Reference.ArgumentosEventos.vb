' Client-side pieces of a SOAP proxy for a user-management service. Each synchronous call sends
' one RPC-encoded request and returns the first element of the reply. Each pair of Async overloads
' starts the same request in the background and reports the outcome through a matching Completed
' event. An async call takes this path: the short overload passes Nothing as userState, the long
' overload creates and caches a completion callback once, InvokeAsync runs the request, and the
' callback wraps the outcome in a typed event-args object before raising the event. The typed args
' keep the raw results array and expose only its first element through Result, after checking for
' an error or a cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf

    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Passes Nothing as userState, so handlers see UserState = Nothing and the call cannot be
        ''' singled out later through CancelAsync with its own state object.
        ''' </summary>
        Public Overloads Sub SOAPGetCampusUsers2Async(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String, ByVal dStartDateStart As String, ByVal dStartdateEnd As String, ByVal dExpireDateStart As String, ByVal dExpireDateEnd As String)
            Me.SOAPGetCampusUsers2Async(iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd, dStartDateStart, dStartdateEnd, dExpireDateStart, dExpireDateEnd, Nothing)
        End Sub

        ''' <summary>
        ''' The ten arguments go into the object array below in exactly this order. InvokeAsync
        ''' binds them by position to the parameters of this class's SOAPGetCampusUsers2 method, so
        ''' reordering them silently swaps values. The six date filters are plain strings sent
        ''' unchanged, and nothing parses them on this side. iCampusId, iRoleId and iField are
        ''' Short, which limits them to -32768..32767.
        ''' </summary>
        Public Overloads Sub SOAPGetCampusUsers2Async(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String, ByVal dStartDateStart As String, ByVal dStartdateEnd As String, ByVal dExpireDateStart As String, ByVal dExpireDateEnd As String, ByVal userState As Object)
            ' The completion delegate is built only on the first async call and then kept in the
            ' field, so every later call reuses the same SendOrPostCallback instead of allocating
            ' a new one.
            If (Me.SOAPGetCampusUsers2OperationCompleted Is Nothing) Then
                Me.SOAPGetCampusUsers2OperationCompleted = AddressOf Me.OnSOAPGetCampusUsers2OperationCompleted
            End If
            ' InvokeAsync returns at once. When the request ends, whether it succeeds, faults or
            ' is cancelled, the cached callback is posted with an InvokeCompletedEventArgs that
            ' carries Results, Error, Cancelled and the userState given here.
            Me.InvokeAsync("SOAPGetCampusUsers2", New Object() {iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd, dStartDateStart, dStartdateEnd, dExpireDateStart, dExpireDateEnd}, Me.SOAPGetCampusUsers2OperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs through the SynchronizationContext captured when InvokeAsync was called. In a forms
        ''' application that is the UI thread, so handlers of the event raised here may update
        ''' controls directly.
        ''' </summary>
        Private Sub OnSOAPGetCampusUsers2OperationCompleted(ByVal arg As Object)
            ' SOAPGetCampusUsers2CompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the event. If no handler is attached when the reply arrives, the result
            ' is dropped and nothing is raised.
            If (Not (Me.SOAPGetCampusUsers2CompletedEvent) Is Nothing) Then
                ' The parameter is typed Object because SendOrPostCallback takes Object.
                ' InvokeAsync supplies an InvokeCompletedEventArgs, which this cast recovers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results can be Nothing when Error is set. The typed args only index into it when
                ' Result is read, and Result throws before that in the failure case.
                RaiseEvent SOAPGetCampusUsers2Completed(Me, New SOAPGetCampusUsers2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' RPC style: the first attribute argument becomes the SOAPAction header, and the request
        ''' and response elements use the given message namespace. All of these must match what the
        ''' service recognises for this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetUserByEmail", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")> _
        Public Function SOAPGetUserByEmail(ByVal sEmail As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport error,
            ' so a failed call never reaches the return line. The email string is sent as given,
            ' with no trimming or format check.
            Dim results() As Object = Me.Invoke("SOAPGetUserByEmail", New Object() {sEmail})
            ' CType from Object to String only unboxes the value. A Nothing element comes back as
            ' Nothing, not as an empty string.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Shorthand for the overload below with no state object. Two of these calls running at
        ''' once cannot be told apart by their handlers.
        ''' </summary>
        Public Overloads Sub SOAPGetUserByEmailAsync(ByVal sEmail As String)
            Me.SOAPGetUserByEmailAsync(sEmail, Nothing)
        End Sub

        ''' <summary>
        ''' userState is handed through untouched and reappears as UserState on the completion args.
        ''' It is also the key that CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub SOAPGetUserByEmailAsync(ByVal sEmail As String, ByVal userState As Object)
            ' Same lazy caching as for the campus-users call, but with its own field and its own
            ' handler, so the completions of different operations never cross.
            If (Me.SOAPGetUserByEmailOperationCompleted Is Nothing) Then
                Me.SOAPGetUserByEmailOperationCompleted = AddressOf Me.OnSOAPGetUserByEmailOperationCompleted
            End If
            ' The single-element array maps to the sEmail parameter of the synchronous
            ' SOAPGetUserByEmail, which also supplies the SOAP action and namespaces for this
            ' background call.
            Me.InvokeAsync("SOAPGetUserByEmail", New Object() {sEmail}, Me.SOAPGetUserByEmailOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Wraps the outcome into SOAPGetUserByEmailCompletedEventArgs. Callers read the string
        ''' through Result only after checking Error and Cancelled.
        ''' </summary>
        Private Sub OnSOAPGetUserByEmailOperationCompleted(ByVal arg As Object)
            ' The handler list is checked here, when the reply arrives, not when the call is
            ' started. A handler attached in between still receives this result.
            If (Not (Me.SOAPGetUserByEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetUserByEmailCompleted(Me, New SOAPGetUserByEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same RPC settings as the email lookup, apart from the action name, which identifies the
        ''' by-id operation to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetUserByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")> _
        Public Function SOAPGetUserByUserId(ByVal iUserId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The Integer id is boxed into the object array and serialized as an RPC-encoded int.
            ' Any value of the full Integer range is sent, including zero and negatives, because
            ' nothing is checked here.
            Dim results() As Object = Me.Invoke("SOAPGetUserByUserId", New Object() {iUserId})
            ' The reply's Result element is expected to be a string. A non-string element would
            ' make this CType throw InvalidCastException.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards with Nothing, so the call's completion carries no state.
        ''' </summary>
        Public Overloads Sub SOAPGetUserByUserIdAsync(ByVal iUserId As Integer)
            Me.SOAPGetUserByUserIdAsync(iUserId, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the by-id lookup in the background. The id is taken by value and boxed now, so
        ''' later changes to the caller's variable do not affect the request.
        ''' </summary>
        Public Overloads Sub SOAPGetUserByUserIdAsync(ByVal iUserId As Integer, ByVal userState As Object)
            ' The field stays Nothing until the first asynchronous by-id call and keeps its
            ' delegate afterwards.
            If (Me.SOAPGetUserByUserIdOperationCompleted Is Nothing) Then
                Me.SOAPGetUserByUserIdOperationCompleted = AddressOf Me.OnSOAPGetUserByUserIdOperationCompleted
            End If
            ' Results come back through OnSOAPGetUserByUserIdOperationCompleted on the caller's
            ' captured context, not on the thread that performs the HTTP request.
            Me.InvokeAsync("SOAPGetUserByUserId", New Object() {iUserId}, Me.SOAPGetUserByUserIdOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Converts the library's generic completion args into the by-id specific type that
        ''' SOAPGetUserByUserIdCompleted handlers expect.
        ''' </summary>
        Private Sub OnSOAPGetUserByUserIdOperationCompleted(ByVal arg As Object)
            ' Skips all work, including the cast, when nobody listens.
            If (Not (Me.SOAPGetUserByUserIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetUserByUserIdCompleted(Me, New SOAPGetUserByUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike SOAPGetCampusUsers2, which takes the campus id as Short, this operation takes it
        ''' as Integer. The same campus value therefore has a wider allowed range here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetGroupsByCampusId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")> _
        Public Function SOAPGetGroupsByCampusId(ByVal iCampusId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Blocks the calling thread for the whole round trip. On a UI thread, the Async form
            ' below avoids freezing the interface.
            Dim results() As Object = Me.Invoke("SOAPGetGroupsByCampusId", New Object() {iCampusId})
            ' Returns the service's string unchanged. Any structure inside it is left for the
            ' caller to parse.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts the group lookup with no state object.
        ''' </summary>
        Public Overloads Sub SOAPGetGroupsByCampusIdAsync(ByVal iCampusId As Integer)
            Me.SOAPGetGroupsByCampusIdAsync(iCampusId, Nothing)
        End Sub

        ''' <summary>
        ''' Several group lookups can run at once. Give each one a distinct userState so handlers
        ''' and CancelAsync can tell them apart.
        ''' </summary>
        Public Overloads Sub SOAPGetGroupsByCampusIdAsync(ByVal iCampusId As Integer, ByVal userState As Object)
            ' The first call assigns the delegate; later calls find the field set and skip the
            ' assignment.
            If (Me.SOAPGetGroupsByCampusIdOperationCompleted Is Nothing) Then
                Me.SOAPGetGroupsByCampusIdOperationCompleted = AddressOf Me.OnSOAPGetGroupsByCampusIdOperationCompleted
            End If
            ' The method name passed here must match the synchronous SOAPGetGroupsByCampusId,
            ' because InvokeAsync reads that method's attributes to build the message.
            Me.InvokeAsync("SOAPGetGroupsByCampusId", New Object() {iCampusId}, Me.SOAPGetGroupsByCampusIdOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises SOAPGetGroupsByCampusIdCompleted with args whose Result is the group string, or
        ''' which throw on access if the call failed.
        ''' </summary>
        Private Sub OnSOAPGetGroupsByCampusIdOperationCompleted(ByVal arg As Object)
            ' Checking for Nothing first prevents building args that nobody would read.
            If (Not (Me.SOAPGetGroupsByCampusIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetGroupsByCampusIdCompleted(Me, New SOAPGetGroupsByCampusIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' RPC settings for the course lookup by group. Only the action name differs from the other
        ''' operations in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetCoursesByGroupId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")> _
        Public Function SOAPGetCoursesByGroupId(ByVal iGroupId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The group id is the only argument. Whatever the service returns for an unknown id
            ' comes back as a normal result and is not turned into an exception here.
            Dim results() As Object = Me.Invoke("SOAPGetCoursesByGroupId", New Object() {iGroupId})
            ' Hands back the Result element of the reply as a string, or Nothing if the element is
            ' empty.
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Forwards to the overload below with a Nothing state.
        ''' </summary>
        Public Overloads Sub SOAPGetCoursesByGroupIdAsync(ByVal iGroupId As Integer)
            Me.SOAPGetCoursesByGroupIdAsync(iGroupId, Nothing)
        End Sub

        ''' <summary>
        ''' Same start sequence as the other Async methods: cache the callback if needed, then hand
        ''' the boxed id and the state to InvokeAsync.
        ''' </summary>
        Public Overloads Sub SOAPGetCoursesByGroupIdAsync(ByVal iGroupId As Integer, ByVal userState As Object)
            ' Each operation has its own field. Sharing one field between operations would send
            ' completions to the wrong handler.
            If (Me.SOAPGetCoursesByGroupIdOperationCompleted Is Nothing) Then
                Me.SOAPGetCoursesByGroupIdOperationCompleted = AddressOf Me.OnSOAPGetCoursesByGroupIdOperationCompleted
            End If
            ' Returns before any network activity finishes. The outcome is only available through
            ' SOAPGetCoursesByGroupIdCompleted.
            Me.InvokeAsync("SOAPGetCoursesByGroupId", New Object() {iGroupId}, Me.SOAPGetCoursesByGroupIdOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Final step of the course lookup. Wraps the outcome and raises the event on the captured
        ''' context.
        ''' </summary>
        Private Sub OnSOAPGetCoursesByGroupIdOperationCompleted(ByVal arg As Object)
            ' With no subscriber the reply is discarded silently, and neither an error nor a
            ' result is reported anywhere.
            If (Not (Me.SOAPGetCoursesByGroupIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetCoursesByGroupIdCompleted(Me, New SOAPGetCoursesByGroupIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the inherited member only for callers typed as SelfUsersMgmt, but the body
        ''' just forwards to the base. Both paths therefore behave the same: a pending call started
        ''' with this exact userState object ends with Cancelled = True on its Completed event.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Reports whether a URL points at the local machine on a non-privileged port. Nothing or
        ''' an empty string gives False before any parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                Return False
            End If
            ' New Uri throws UriFormatException for a relative or malformed string. Such input
            ' ends in an exception, not in False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Raised once for each finished SOAPGetCampusUsers2Async call that still has a subscriber
        ''' when the reply arrives.
        ''' </summary>
        Public Event SOAPGetCampusUsers2Completed As SOAPGetCampusUsers2CompletedEventHandler

        ''' <summary>
        ''' Handlers get SOAPGetUserByEmailCompletedEventArgs. Reading its Result on a failed call
        ''' throws, so check Error first.
        ''' </summary>
        Public Event SOAPGetUserByEmailCompleted As SOAPGetUserByEmailCompletedEventHandler

        ''' <summary>
        ''' Fired from OnSOAPGetUserByUserIdOperationCompleted. The UserState on the args matches
        ''' the state object passed to SOAPGetUserByUserIdAsync.
        ''' </summary>
        Public Event SOAPGetUserByUserIdCompleted As SOAPGetUserByUserIdCompletedEventHandler

        ''' <summary>
        ''' Delivers the outcome of SOAPGetGroupsByCampusIdAsync, including cancellations started
        ''' through CancelAsync.
        ''' </summary>
        Public Event SOAPGetGroupsByCampusIdCompleted As SOAPGetGroupsByCampusIdCompletedEventHandler

        ''' <summary>
        ''' Completion event for the course lookup. Attach the handler before starting the call so
        ''' the result is not dropped.
        ''' </summary>
        Public Event SOAPGetCoursesByGroupIdCompleted As SOAPGetCoursesByGroupIdCompletedEventHandler

    End Class

    ''' <summary>
    ''' These attributes make the debugger step over the class and make the IDE open it as code
    ''' rather than in a designer. The class carries the Short outcome of a validate-user call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPValidateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the array exactly as InvokeCompletedEventArgs.Results provided it. This class
        ''' never copies or changes it and reads only element 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend restricts construction to this assembly. The exception, cancelled flag and state
        ''' go to AsyncCompletedEventArgs, which backs Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Short
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled. This keeps Result from indexing a
                ' results array that may be Nothing.
                Me.RaiseExceptionIfNecessary()
                ' CType to Short uses Visual Basic conversion, so a Nothing element yields 0
                ' instead of throwing.
                Return CType(Me.results(0), Short)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same Short-valued shape as the validate-user args, used for the logged-on check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPIsUserLoggedOnCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Set once in the constructor and only read afterwards.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Stores the caller's array reference, so this object and its creator share the same
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Short
            Get
                ' A cancelled or failed logged-on check throws here rather than returning a
                ' default value.
                Me.RaiseExceptionIfNecessary()
                ' Because Nothing converts to 0, an empty reply element cannot be told apart from
                ' a real 0.
                Return CType(Me.results(0), Short)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries an Integer outcome for the add-student operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPAddStudentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The base constructor must run first so that Error and Cancelled are set before Result
        ''' can be read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                ' The same guard as in the Short-valued classes: success is the only state in
                ' which a value is returned.
                Me.RaiseExceptionIfNecessary()
                ' A boxed Short or a numeric string would also convert under Visual Basic rules. A
                ' non-numeric string throws InvalidCastException.
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the second add-student variant. Its layout is identical to
    ''' SOAPAddStudentCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPAddStudent2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 is the only value that matters. Any extra elements are kept but never exposed.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                ' Handlers that wrap Result in Try see the wrapped failure as
                ' TargetInvocationException, whose InnerException is the original error.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the third add-student variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPAddStudent3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Nothing is validated here, so even an empty results array is accepted until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                ' After a successful call, an empty results array would surface as
                ' IndexOutOfRangeException on the next line, not at construction.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the all-campus listing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetAllCampusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the string as given; no conversion is involved.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing element stays Nothing, so handlers should guard against a null string
                ' before using it.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the campus course listing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetCampusCoursesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Keeps the reply array for later. Nothing is read until Result is accessed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Cancelled calls throw here, which lets a handler tell a cancellation apart from
                ' an empty listing only through Cancelled or this exception.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the expiry query by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesExpByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The cancelled flag reaches the base class unchanged and decides whether Result throws
        ''' InvalidOperationException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Reading Result twice runs the check twice but returns the same element each
                ' time, since nothing here modifies the array.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same expiry query keyed by user id instead of login. The shape is identical to the by-login
    ''' args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesExpByUserIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType on an element that is not a string, for example a boxed number, is
                ' converted by Visual Basic rules rather than rejected.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the course-dates query by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesDatesByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' The Error check comes before the index access, so a network failure reports the
                ' real cause rather than an index error.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the course-dates query by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesDatesByUserIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the reference without copying it. Changes made later to the source array would
            ' show through Result.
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
    ''' String-valued args for the course list by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Result is only meaningful when Error is Nothing and Cancelled is False;
                ' otherwise this line throws.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the course list by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetStudentCoursesByUserIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Returns element 0 as a string, or Nothing when the reply element was empty.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the extra-info query by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetExtraInfoByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Built from the generic completion args. Error, Cancelled and UserState keep the values
        ''' those args had.
        ''' </summary>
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
    ''' String-valued args for the extra-info query by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetExtraInfoByUserIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' The check throws for every non-successful outcome, so code after reading Result
                ' can assume the call succeeded.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the management or teacher add operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPAddMgmtTeachCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' Converts element 0 to Integer. A Nothing element gives 0 and a value outside the
                ' Integer range throws OverflowException.
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the second management or teacher add variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPAddMgmtTeach2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The state object passes straight through to UserState, letting a handler match this
        ''' outcome to the call that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the course-access query by id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetAccessUserToCourseByIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Reading Result on a failed query throws rather than returning an empty string.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the course-access query by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetAccessUserToCourseByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Hands back the service string unchanged. Parsing its content is left to the
                ' handler.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the forum-access count by id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetNumberAccessToForumsByIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' Any count the service sends is returned as is, including 0 and negative values,
                ' because nothing here checks its range.
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the forum-access count by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetNumberAccessToForumByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The three status values go to the base class, and only the array stays in this class's
        ''' field.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the posts and forums per course, keyed by id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetPostsAndForumsUserPerCourseByIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' The guard keeps a cancelled query from being read as a real empty result.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-valued args for the posts and forums per course, keyed by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Element 0 carries the payload, and the same conversion rules as the other string
                ' results apply.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Integer-valued args for the chat-access count by id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SOAPGetNumberAccessToChatByIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing element yields 0, so a count of zero and an empty reply element look
                ' the same to handlers.
                Return CType(Me.results(0), Integer)
            End Get
        End Property
    End Class

End Namespace
