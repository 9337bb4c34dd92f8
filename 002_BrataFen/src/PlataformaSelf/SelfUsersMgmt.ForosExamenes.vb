' Wraps remote SOAP operations of the SelfUsersMgmt service as client calls. The operations cover
' forum and chat access counts, posts and forums, exam lists, and a cancel date, each keyed by a
' numeric user id or a login, mostly with a Short course number. Each operation has up to three
' parts. A blocking method passes the operation name and arguments to Invoke and casts the first
' returned element. An Async pair hands the same arguments to InvokeAsync with a completion
' callback. A private completion method turns the library's InvokeCompletedEventArgs into a typed
' event. The callback delegate fields are set on the first asynchronous call and reused
' afterwards. Events are raised only when a handler is attached.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the forum-access-count request without blocking and returns once the request is
        ''' queued. The outcome arrives later through SOAPGetNumberAccessToForumByLoginCompleted.
        ''' userState comes back unchanged in the event args, so a caller with several requests in
        ''' flight can match each completion to its request.
        ''' </summary>
        Public Overloads Sub SOAPGetNumberAccessToForumByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous call and then kept
            ' in the field. Later calls reuse the same instance instead of building a new delegate
            ' each time.
            If (Me.SOAPGetNumberAccessToForumByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetNumberAccessToForumByLoginOperationCompleted = AddressOf Me.OnSOAPGetNumberAccessToForumByLoginOperationCompleted
            End If
            ' The operation name must equal this proxy's attributed method of that name. The array
            ' order (login, then course) must match that method's parameter order, because the
            ' arguments are bound by position, not by name.
            Me.InvokeAsync("SOAPGetNumberAccessToForumByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetNumberAccessToForumByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, on the synchronization context captured when the call
        ''' began, for example the UI thread of a forms application. Handlers can therefore use that
        ''' context's objects directly.
        ''' </summary>
        Private Sub OnSOAPGetNumberAccessToForumByLoginOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field. With no subscriber attached, the result,
            ' including any error, is dropped and no event args are built.
            If (Not (Me.SOAPGetNumberAccessToForumByLoginCompletedEvent) Is Nothing) Then
                ' arg is the object InvokeAsync hands to its callback, an
                ' InvokeCompletedEventArgs. The cast would throw if this method were wired to any
                ' other source.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded as received. Handlers
                ' should check Error and Cancelled before reading a result, since a failed or
                ' cancelled call has no usable reply.
                RaiseEvent SOAPGetNumberAccessToForumByLoginCompleted(Me, New SOAPGetNumberAccessToForumByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RPC-style SOAP binding. The first string is sent as the SOAPAction, and the two
        ''' namespaces qualify the request and response wrapper elements, so all three must stay as
        ''' the service expects. The action text is split with &amp; only to fit the line; it is
        ''' concatenated into one value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetPostsAndForumsUserPerCour"& _ 
            "seById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetPostsAndForumsUserPerCourseById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Invoke blocks until the response arrives. A server fault surfaces as a SoapException
            ' and a transport failure as a WebException; neither is caught here, so both reach the
            ' caller.
            Dim results() As Object = Me.Invoke("SOAPGetPostsAndForumsUserPerCourseById", New Object() {iUserId, iCourseId})
            ' Index 0 holds the operation's return value. A Nothing element converts to a Nothing
            ' string here, so callers must handle a missing reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Completions from several calls
        ''' made this way cannot be told apart by their state.
        ''' </summary>
        Public Overloads Sub SOAPGetPostsAndForumsUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGetPostsAndForumsUserPerCourseByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same flow as the forum call: cached callback, arguments in the order user id then
        ''' course, and the result delivered through
        ''' SOAPGetPostsAndForumsUserPerCourseByIdCompleted.
        ''' </summary>
        Public Overloads Sub SOAPGetPostsAndForumsUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted = AddressOf Me.OnSOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetPostsAndForumsUserPerCourseById", New Object() {iUserId, iCourseId}, Me.SOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the typed args from Results so the handler can read the string reply. This step
        ''' is skipped when nobody has subscribed.
        ''' </summary>
        Private Sub OnSOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetPostsAndForumsUserPerCourseByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetPostsAndForumsUserPerCourseByIdCompleted(Me, New SOAPGetPostsAndForumsUserPerCourseByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Login-keyed counterpart of the ById operation above. The course argument and String
        ''' result are the same, but the user is identified by sLogin instead of a numeric id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetPostsAndForumsUserPerCour"& _ 
            "seByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetPostsAndForumsUserPerCourseByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' sLogin is passed exactly as given; nothing on this side trims it or checks it for
            ' Nothing.
            Dim results() As Object = Me.Invoke("SOAPGetPostsAndForumsUserPerCourseByLogin", New Object() {sLogin, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetPostsAndForumsUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            Me.SOAPGetPostsAndForumsUserPerCourseByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' iCourseId is a Short, so course numbers must fit in -32768 to 32767. For example, 40000
        ''' has no Short representation and fails at conversion before any request is built.
        ''' </summary>
        Public Overloads Sub SOAPGetPostsAndForumsUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted = AddressOf Me.OnSOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetPostsAndForumsUserPerCourseByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the ById completion handler, but raises the login-keyed event, so subscribers to
        ''' one variant never see results of the other.
        ''' </summary>
        Private Sub OnSOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetPostsAndForumsUserPerCourseByLoginCompleted(Me, New SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the posts and exam operations, this one returns an Integer count rather than a
        ''' String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetNumberAccessToChatById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetNumberAccessToChatById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            Dim results() As Object = Me.Invoke("SOAPGetNumberAccessToChatById", New Object() {iUserId, iCourseId})
            ' Under CType, a Nothing element would become 0, so a zero count and an absent value
            ' look the same to the caller.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Two-argument overload that forwards Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub SOAPGetNumberAccessToChatByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGetNumberAccessToChatByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Arguments are sent as user id then course, matching the blocking method's signature that
        ''' Invoke binds against.
        ''' </summary>
        Public Overloads Sub SOAPGetNumberAccessToChatByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetNumberAccessToChatByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetNumberAccessToChatByIdOperationCompleted = AddressOf Me.OnSOAPGetNumberAccessToChatByIdOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetNumberAccessToChatById", New Object() {iUserId, iCourseId}, Me.SOAPGetNumberAccessToChatByIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the finished chat-count call as SOAPGetNumberAccessToChatByIdCompleted,
        ''' carrying the count inside Results.
        ''' </summary>
        Private Sub OnSOAPGetNumberAccessToChatByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetNumberAccessToChatByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetNumberAccessToChatByIdCompleted(Me, New SOAPGetNumberAccessToChatByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding pattern as the ById chat count, with the action suffix naming the login
        ''' variant.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetNumberAccessToChatByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetNumberAccessToChatByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            Dim results() As Object = Me.Invoke("SOAPGetNumberAccessToChatByLogin", New Object() {sLogin, iCourseId})
            ' Same Integer conversion as the ById variant, so the same zero-versus-missing
            ' ambiguity applies.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SOAPGetNumberAccessToChatByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            Me.SOAPGetNumberAccessToChatByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The login string and course are packed in that order; swapping them would send a String
        ''' where the service expects the course argument.
        ''' </summary>
        Public Overloads Sub SOAPGetNumberAccessToChatByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetNumberAccessToChatByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetNumberAccessToChatByLoginOperationCompleted = AddressOf Me.OnSOAPGetNumberAccessToChatByLoginOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetNumberAccessToChatByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetNumberAccessToChatByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised only for login-keyed chat requests, carrying the Integer count in Results.
        ''' </summary>
        Private Sub OnSOAPGetNumberAccessToChatByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetNumberAccessToChatByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetNumberAccessToChatByLoginCompleted(Me, New SOAPGetNumberAccessToChatByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Maked, NotMaked and All exam operations share the same parameters and String result.
        ''' They differ only in the operation name sent, so the name string decides which list comes
        ''' back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAllMakedExamsForUserPerC"& _ 
            "ourseById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAllMakedExamsForUserPerCourseById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Blocking call; the String at index 0 is returned as is and is not parsed here.
            Dim results() As Object = Me.Invoke("SOAPGetAllMakedExamsForUserPerCourseById", New Object() {iUserId, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetAllMakedExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGetAllMakedExamsForUserPerCourseByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the exam-list request and returns immediately; the string arrives through the
        ''' ById completion event.
        ''' </summary>
        Public Overloads Sub SOAPGetAllMakedExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted = AddressOf Me.OnSOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetAllMakedExamsForUserPerCourseById", New Object() {iUserId, iCourseId}, Me.SOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the finished exam-list call into typed args holding Results, or drops it if no
        ''' handler is attached.
        ''' </summary>
        Private Sub OnSOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAllMakedExamsForUserPerCourseByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetAllMakedExamsForUserPerCourseByIdCompleted(Me, New SOAPGetAllMakedExamsForUserPerCourseByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Login-keyed form of the exam list above, with the same course argument and String
        ''' result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAllMakedExamsForUserPerC"& _ 
            "ourseByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAllMakedExamsForUserPerCourseByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("SOAPGetAllMakedExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetAllMakedExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            Me.SOAPGetAllMakedExamsForUserPerCourseByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field for this operation is separate from the ById one, so both variants
        ''' can be in flight at once without sharing a delegate.
        ''' </summary>
        Public Overloads Sub SOAPGetAllMakedExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted = AddressOf Me.OnSOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetAllMakedExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAllMakedExamsForUserPerCourseByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetAllMakedExamsForUserPerCourseByLoginCompleted(Me, New SOAPGetAllMakedExamsForUserPerCourseByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The spelling SOAPGe must stay identical in the action, the method name, and every Invoke
        ''' string. The same text is the server operation name and the method Invoke looks up on
        ''' this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGeAllNotMakedExamsForUserPe"& _ 
            "rCourseById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGeAllNotMakedExamsForUserPerCourseById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The operation name here repeats the spelling above; if it differs, Invoke cannot
            ' find the attributed method.
            Dim results() As Object = Me.Invoke("SOAPGeAllNotMakedExamsForUserPerCourseById", New Object() {iUserId, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGeAllNotMakedExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGeAllNotMakedExamsForUserPerCourseByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPGeAllNotMakedExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted Is Nothing) Then
                Me.SOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted = AddressOf Me.OnSOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted
            End If
            ' Same asynchronous path as the other exam lists, with user id then course in the
            ' argument array.
            Me.InvokeAsync("SOAPGeAllNotMakedExamsForUserPerCourseById", New Object() {iUserId, iCourseId}, Me.SOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGeAllNotMakedExamsForUserPerCourseByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGeAllNotMakedExamsForUserPerCourseByIdCompleted(Me, New SOAPGeAllNotMakedExamsForUserPerCourseByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Login variant of the SOAPGe exam list, bound to its own action and using the same
        ''' message namespaces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGeAllNotMakedExamsForUserPe"& _ 
            "rCourseByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGeAllNotMakedExamsForUserPerCourseByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("SOAPGeAllNotMakedExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGeAllNotMakedExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            Me.SOAPGeAllNotMakedExamsForUserPerCourseByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPGeAllNotMakedExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted = AddressOf Me.OnSOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted
            End If
            ' The userState passed here is echoed back in the completion args, unchanged.
            Me.InvokeAsync("SOAPGeAllNotMakedExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompleted(Me, New SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Exam list keyed by user id, with no Maked or NotMaked qualifier in the operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAllExamsForUserPerCourse"& _ 
            "ById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAllExamsForUserPerCourseById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("SOAPGetAllExamsForUserPerCourseById", New Object() {iUserId, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetAllExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGetAllExamsForUserPerCourseByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPGetAllExamsForUserPerCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAllExamsForUserPerCourseByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetAllExamsForUserPerCourseByIdOperationCompleted = AddressOf Me.OnSOAPGetAllExamsForUserPerCourseByIdOperationCompleted
            End If
            ' Queues the request and returns immediately; failures surface only as Error in the
            ' later event, not as an exception from this call.
            Me.InvokeAsync("SOAPGetAllExamsForUserPerCourseById", New Object() {iUserId, iCourseId}, Me.SOAPGetAllExamsForUserPerCourseByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetAllExamsForUserPerCourseByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAllExamsForUserPerCourseByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A typed args instance is built for each completion from the Results array of the
                ' finished call.
                RaiseEvent SOAPGetAllExamsForUserPerCourseByIdCompleted(Me, New SOAPGetAllExamsForUserPerCourseByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Login-keyed form of the unqualified exam list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAllExamsForUserPerCourse"& _ 
            "ByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAllExamsForUserPerCourseByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("SOAPGetAllExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetAllExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            Me.SOAPGetAllExamsForUserPerCourseByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPGetAllExamsForUserPerCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAllExamsForUserPerCourseByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetAllExamsForUserPerCourseByLoginOperationCompleted = AddressOf Me.OnSOAPGetAllExamsForUserPerCourseByLoginOperationCompleted
            End If
            ' Reuses the callback cached on the first call, then queues the login and course
            ' arguments.
            Me.InvokeAsync("SOAPGetAllExamsForUserPerCourseByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetAllExamsForUserPerCourseByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetAllExamsForUserPerCourseByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAllExamsForUserPerCourseByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetAllExamsForUserPerCourseByLoginCompleted(Me, New SOAPGetAllExamsForUserPerCourseByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as a Sub, so the response has no Result element to read. Success is signalled
        ''' only by Invoke returning without an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPChangeCancelDateByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPChangeCancelDateByUserId(ByVal iUserId As Integer, ByVal dDateCancel As String)
            ' The returned array is ignored because the operation produces no value. dDateCancel
            ' is a String, so the caller chooses its format; nothing here parses or validates it.
            Me.Invoke("SOAPChangeCancelDateByUserId", New Object() {iUserId, dDateCancel})
        End Sub
        
        ''' <summary>
        ''' Convenience overload with Nothing as userState, forwarding to the full overload.
        ''' </summary>
        Public Overloads Sub SOAPChangeCancelDateByUserIdAsync(ByVal iUserId As Integer, ByVal dDateCancel As String)
            Me.SOAPChangeCancelDateByUserIdAsync(iUserId, dDateCancel, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback setup as the query operations. Completion is reported through
        ''' SOAPChangeCancelDateByUserIdCompleted.
        ''' </summary>
        Public Overloads Sub SOAPChangeCancelDateByUserIdAsync(ByVal iUserId As Integer, ByVal dDateCancel As String, ByVal userState As Object)
            If (Me.SOAPChangeCancelDateByUserIdOperationCompleted Is Nothing) Then
                Me.SOAPChangeCancelDateByUserIdOperationCompleted = AddressOf Me.OnSOAPChangeCancelDateByUserIdOperationCompleted
            End If
            ' Arguments go in the order user id, then date string, matching the blocking method's
            ' parameters.
            Me.InvokeAsync("SOAPChangeCancelDateByUserId", New Object() {iUserId, dDateCancel}, Me.SOAPChangeCancelDateByUserIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPChangeCancelDateByUserIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPChangeCancelDateByUserIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no result to carry, the plain AsyncCompletedEventArgs is used. It exposes
                ' only Error, Cancelled and UserState, and a handler learns success only from
                ' Error being Nothing and Cancelled being False.
                RaiseEvent SOAPChangeCancelDateByUserIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
