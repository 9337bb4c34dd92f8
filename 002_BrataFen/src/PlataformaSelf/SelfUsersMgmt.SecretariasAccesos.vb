' Makes blocking and event-based SOAP calls to a remote user-management service, whose operations
' edit users by login, add, update and delete secretaries, change passwords, and read course
' access and forum access counts. Each operation has a blocking method that packs its arguments
' into an object array and calls the inherited Invoke. It also has an Async overload that forwards
' Nothing as userState, and an Async overload that caches a callback delegate and hands the call
' to InvokeAsync. Each cached callback is a private On...OperationCompleted method that turns the
' library's InvokeCompletedEventArgs into the operation's public Completed event. The only
' per-operation state is that cached delegate field.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditMgmtTeachByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditMgmtTeachByLogin(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String)
            ' Blocks until the server answers. The first argument must equal the name of this
            ' attributed method, because Invoke finds the SOAP metadata for the call by that name.
            ' The array must list the values in the same order as the declared parameters. Invoke
            ' returns an array, but this operation has no result, so it is discarded. A SOAP fault
            ' arrives as an exception thrown from here.
            Me.Invoke("SOAPEditMgmtTeachByLogin", New Object() {sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesExpire})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPEditMgmtTeachByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String)
            ' Convenience overload: forwards every argument unchanged and passes Nothing as
            ' userState, so the caller gets no token to tell this call's Completed event apart
            ' from others or to cancel it by state.
            Me.SOAPEditMgmtTeachByLoginAsync(sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPEditMgmtTeachByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and then reused, so repeated
            ' calls hand InvokeAsync the same callback instead of allocating a new one each time.
            If (Me.SOAPEditMgmtTeachByLoginOperationCompleted Is Nothing) Then
                Me.SOAPEditMgmtTeachByLoginOperationCompleted = AddressOf Me.OnSOAPEditMgmtTeachByLoginOperationCompleted
            End If
            ' Returns at once; the request runs in the background and
            ' OnSOAPEditMgmtTeachByLoginOperationCompleted runs when it finishes. The userState
            ' given here comes back unchanged in the event args. A non-null userState should be
            ' unique among pending calls, since the base class keys outstanding calls by it.
            Me.InvokeAsync("SOAPEditMgmtTeachByLogin", New Object() {sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesExpire}, Me.SOAPEditMgmtTeachByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the asynchronous path; arg is the InvokeCompletedEventArgs built
        ''' by the base class when the request ended, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnSOAPEditMgmtTeachByLoginOperationCompleted(ByVal arg As Object)
            ' Reads the event's hidden backing field (the name plus "Event"), so when nobody has
            ' subscribed no event args are built and the completion is silently dropped.
            If (Not (Me.SOAPEditMgmtTeachByLoginCompletedEvent) Is Nothing) Then
                ' The cast only holds because InvokeAsync always passes this type to the callback;
                ' calling this method with any other object would throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation has no return value, so only Error, Cancelled and UserState are
                ' forwarded. A handler must check Error, because a server fault on this path is
                ' not thrown but delivered there.
                RaiseEvent SOAPEditMgmtTeachByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditMgmtTeachByLogin2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditMgmtTeachByLogin2(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String)
            ' Same as SOAPEditMgmtTeachByLogin, except that sCoursesStart is inserted before
            ' sCoursesExpire. Nine values therefore go over the wire, and the two course strings
            ' are easy to swap silently, since both are String.
            Me.Invoke("SOAPEditMgmtTeachByLogin2", New Object() {sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPEditMgmtTeachByLogin2Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String)
            ' Forwards to the userState overload with Nothing, exactly as the first edit operation
            ' does.
            Me.SOAPEditMgmtTeachByLogin2Async(sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPEditMgmtTeachByLogin2Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal userState As Object)
            ' Lazily caches the completion delegate for this operation, separate from the delegate
            ' used by SOAPEditMgmtTeachByLogin, so completions of the two operations are never
            ' confused.
            If (Me.SOAPEditMgmtTeachByLogin2OperationCompleted Is Nothing) Then
                Me.SOAPEditMgmtTeachByLogin2OperationCompleted = AddressOf Me.OnSOAPEditMgmtTeachByLogin2OperationCompleted
            End If
            ' The array must carry the same nine values in the same order as the blocking
            ' SOAPEditMgmtTeachByLogin2. Otherwise the two paths would send differently ordered
            ' requests.
            Me.InvokeAsync("SOAPEditMgmtTeachByLogin2", New Object() {sPrevLogin, sLogin, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire}, Me.SOAPEditMgmtTeachByLogin2OperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPEditMgmtTeachByLogin2OperationCompleted(ByVal arg As Object)
            ' Skips building event args when SOAPEditMgmtTeachByLogin2Completed has no handlers.
            If (Not (Me.SOAPEditMgmtTeachByLogin2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs; there is no result to carry.
                RaiseEvent SOAPEditMgmtTeachByLogin2Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddSecretary", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPAddSecretary(ByVal sLogin As String, ByVal sPass As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' The sCampusId argument is passed as a string, not a number, and the six values go in
            ' the order of the declared parameters: login, password, campus, name, last name,
            ' email.
            Me.Invoke("SOAPAddSecretary", New Object() {sLogin, sPass, sCampusId, sName, sLastName, sEmail})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPAddSecretaryAsync(ByVal sLogin As String, ByVal sPass As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' Forwards with a Nothing userState.
            Me.SOAPAddSecretaryAsync(sLogin, sPass, sCampusId, sName, sLastName, sEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPAddSecretaryAsync(ByVal sLogin As String, ByVal sPass As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal userState As Object)
            If (Me.SOAPAddSecretaryOperationCompleted Is Nothing) Then
                Me.SOAPAddSecretaryOperationCompleted = AddressOf Me.OnSOAPAddSecretaryOperationCompleted
            End If
            ' Same six values, same order, as the blocking call above; the completion is reported
            ' through OnSOAPAddSecretaryOperationCompleted.
            Me.InvokeAsync("SOAPAddSecretary", New Object() {sLogin, sPass, sCampusId, sName, sLastName, sEmail}, Me.SOAPAddSecretaryOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPAddSecretaryOperationCompleted(ByVal arg As Object)
            ' No handlers means nothing is raised and any Error from the call goes unseen.
            If (Not (Me.SOAPAddSecretaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPAddSecretaryCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPDelSecretaryById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPDelSecretaryById(ByVal iUserId As Integer)
            ' Identifies the secretary by a 32-bit integer id; the single value is still wrapped
            ' in a one-element array because Invoke always takes an array.
            Me.Invoke("SOAPDelSecretaryById", New Object() {iUserId})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPDelSecretaryByIdAsync(ByVal iUserId As Integer)
            ' Forwards with a Nothing userState.
            Me.SOAPDelSecretaryByIdAsync(iUserId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPDelSecretaryByIdAsync(ByVal iUserId As Integer, ByVal userState As Object)
            If (Me.SOAPDelSecretaryByIdOperationCompleted Is Nothing) Then
                Me.SOAPDelSecretaryByIdOperationCompleted = AddressOf Me.OnSOAPDelSecretaryByIdOperationCompleted
            End If
            ' Completion arrives through OnSOAPDelSecretaryByIdOperationCompleted.
            Me.InvokeAsync("SOAPDelSecretaryById", New Object() {iUserId}, Me.SOAPDelSecretaryByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPDelSecretaryByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPDelSecretaryByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A delete reports only success, failure or cancellation; whether a matching user
                ' existed is not visible here.
                RaiseEvent SOAPDelSecretaryByIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPDelSecretaryByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPDelSecretaryByLogin(ByVal sLogin As String)
            ' Same deletion as SOAPDelSecretaryById, but keyed by the login string instead of the
            ' integer id.
            Me.Invoke("SOAPDelSecretaryByLogin", New Object() {sLogin})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPDelSecretaryByLoginAsync(ByVal sLogin As String)
            ' Forwards with a Nothing userState.
            Me.SOAPDelSecretaryByLoginAsync(sLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPDelSecretaryByLoginAsync(ByVal sLogin As String, ByVal userState As Object)
            If (Me.SOAPDelSecretaryByLoginOperationCompleted Is Nothing) Then
                Me.SOAPDelSecretaryByLoginOperationCompleted = AddressOf Me.OnSOAPDelSecretaryByLoginOperationCompleted
            End If
            ' The single login value is wrapped in a one-element array, as in the blocking call.
            Me.InvokeAsync("SOAPDelSecretaryByLogin", New Object() {sLogin}, Me.SOAPDelSecretaryByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPDelSecretaryByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPDelSecretaryByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPDelSecretaryByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPUpdateSecretaryById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPUpdateSecretaryById(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' The id comes first and is followed by the new field values. Here sLogin is one of
            ' the values sent, while SOAPUpdateSecretaryByLogin sends sPrevLogin first to pick the
            ' record.
            Me.Invoke("SOAPUpdateSecretaryById", New Object() {iUserId, sLogin, sCampusId, sName, sLastName, sEmail})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPUpdateSecretaryByIdAsync(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' Forwards with a Nothing userState.
            Me.SOAPUpdateSecretaryByIdAsync(iUserId, sLogin, sCampusId, sName, sLastName, sEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPUpdateSecretaryByIdAsync(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal userState As Object)
            If (Me.SOAPUpdateSecretaryByIdOperationCompleted Is Nothing) Then
                Me.SOAPUpdateSecretaryByIdOperationCompleted = AddressOf Me.OnSOAPUpdateSecretaryByIdOperationCompleted
            End If
            ' Same six values, same order, as the blocking update by id.
            Me.InvokeAsync("SOAPUpdateSecretaryById", New Object() {iUserId, sLogin, sCampusId, sName, sLastName, sEmail}, Me.SOAPUpdateSecretaryByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPUpdateSecretaryByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPUpdateSecretaryByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs with no result.
                RaiseEvent SOAPUpdateSecretaryByIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPUpdateSecretaryByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPUpdateSecretaryByLogin(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' sPrevLogin goes first and sLogin second; both are strings, so swapping them at a
            ' call site compiles but sends the two logins in each other's place.
            Me.Invoke("SOAPUpdateSecretaryByLogin", New Object() {sPrevLogin, sLogin, sCampusId, sName, sLastName, sEmail})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPUpdateSecretaryByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String)
            ' Forwards with a Nothing userState.
            Me.SOAPUpdateSecretaryByLoginAsync(sPrevLogin, sLogin, sCampusId, sName, sLastName, sEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPUpdateSecretaryByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sCampusId As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal userState As Object)
            If (Me.SOAPUpdateSecretaryByLoginOperationCompleted Is Nothing) Then
                Me.SOAPUpdateSecretaryByLoginOperationCompleted = AddressOf Me.OnSOAPUpdateSecretaryByLoginOperationCompleted
            End If
            ' Keeps the sPrevLogin, sLogin order of the blocking call.
            Me.InvokeAsync("SOAPUpdateSecretaryByLogin", New Object() {sPrevLogin, sLogin, sCampusId, sName, sLastName, sEmail}, Me.SOAPUpdateSecretaryByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPUpdateSecretaryByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPUpdateSecretaryByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPUpdateSecretaryByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPChangeUserPWDById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPChangeUserPWDById(ByVal iUserId As Integer, ByVal sNewPass As String)
            ' The id comes first, then the new password.
            Me.Invoke("SOAPChangeUserPWDById", New Object() {iUserId, sNewPass})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPChangeUserPWDByIdAsync(ByVal iUserId As Integer, ByVal sNewPass As String)
            ' Forwards with a Nothing userState.
            Me.SOAPChangeUserPWDByIdAsync(iUserId, sNewPass, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPChangeUserPWDByIdAsync(ByVal iUserId As Integer, ByVal sNewPass As String, ByVal userState As Object)
            If (Me.SOAPChangeUserPWDByIdOperationCompleted Is Nothing) Then
                Me.SOAPChangeUserPWDByIdOperationCompleted = AddressOf Me.OnSOAPChangeUserPWDByIdOperationCompleted
            End If
            ' Same two values, same order, as the blocking call.
            Me.InvokeAsync("SOAPChangeUserPWDById", New Object() {iUserId, sNewPass}, Me.SOAPChangeUserPWDByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPChangeUserPWDByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPChangeUserPWDByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPChangeUserPWDByIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPChangeUserPWDByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPChangeUserPWDByLogin(ByVal sNewPass As String, ByVal sLogin As String)
            ' Unlike SOAPChangeUserPWDById, the new password comes before the login. Both are
            ' strings, so passing (login, password) by habit compiles and sends the values in each
            ' other's place.
            Me.Invoke("SOAPChangeUserPWDByLogin", New Object() {sNewPass, sLogin})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPChangeUserPWDByLoginAsync(ByVal sNewPass As String, ByVal sLogin As String)
            ' Forwards with a Nothing userState, keeping the password-then-login order.
            Me.SOAPChangeUserPWDByLoginAsync(sNewPass, sLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPChangeUserPWDByLoginAsync(ByVal sNewPass As String, ByVal sLogin As String, ByVal userState As Object)
            If (Me.SOAPChangeUserPWDByLoginOperationCompleted Is Nothing) Then
                Me.SOAPChangeUserPWDByLoginOperationCompleted = AddressOf Me.OnSOAPChangeUserPWDByLoginOperationCompleted
            End If
            ' The array keeps the password-then-login order of the blocking call.
            Me.InvokeAsync("SOAPChangeUserPWDByLogin", New Object() {sNewPass, sLogin}, Me.SOAPChangeUserPWDByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPChangeUserPWDByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPChangeUserPWDByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs with no result.
                RaiseEvent SOAPChangeUserPWDByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAccessUserToCourseById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAccessUserToCourseById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The return value of the attributed method is mapped to the response element named
            ' Result. Invoke places that value at index 0 of the returned array.
            Dim results() As Object = Me.Invoke("SOAPGetAccessUserToCourseById", New Object() {iUserId, iCourseId})
            ' CType from Object only unboxes or passes the reference. If results(0) were Nothing
            ' this returns Nothing, and no parsing of the text happens here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SOAPGetAccessUserToCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            ' Forwards with a Nothing userState.
            Me.SOAPGetAccessUserToCourseByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPGetAccessUserToCourseByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAccessUserToCourseByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetAccessUserToCourseByIdOperationCompleted = AddressOf Me.OnSOAPGetAccessUserToCourseByIdOperationCompleted
            End If
            ' iCourseId is a Short, so a caller holding an Integer must narrow it. For example,
            ' CShort(40000) throws OverflowException before any request is made.
            Me.InvokeAsync("SOAPGetAccessUserToCourseById", New Object() {iUserId, iCourseId}, Me.SOAPGetAccessUserToCourseByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetAccessUserToCourseByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAccessUserToCourseByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the void operations, this one passes invokeArgs.Results into its own
                ' event args type, so handlers can read the Result string from the event args.
                RaiseEvent SOAPGetAccessUserToCourseByIdCompleted(Me, New SOAPGetAccessUserToCourseByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAccessUserToCourseByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetAccessUserToCourseByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Same as the by-id variant, except that the user is given by login; the course id is
            ' still a Short in second position.
            Dim results() As Object = Me.Invoke("SOAPGetAccessUserToCourseByLogin", New Object() {sLogin, iCourseId})
            ' Returns results(0) as a String, with the same Nothing behaviour as the by-id
            ' variant.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SOAPGetAccessUserToCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            ' Forwards with a Nothing userState.
            Me.SOAPGetAccessUserToCourseByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPGetAccessUserToCourseByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetAccessUserToCourseByLoginOperationCompleted Is Nothing) Then
                Me.SOAPGetAccessUserToCourseByLoginOperationCompleted = AddressOf Me.OnSOAPGetAccessUserToCourseByLoginOperationCompleted
            End If
            ' Completion arrives through OnSOAPGetAccessUserToCourseByLoginOperationCompleted.
            Me.InvokeAsync("SOAPGetAccessUserToCourseByLogin", New Object() {sLogin, iCourseId}, Me.SOAPGetAccessUserToCourseByLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetAccessUserToCourseByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetAccessUserToCourseByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results are carried in SOAPGetAccessUserToCourseByLoginCompletedEventArgs, so
                ' the returned string reaches the handler.
                RaiseEvent SOAPGetAccessUserToCourseByLoginCompleted(Me, New SOAPGetAccessUserToCourseByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetNumberAccessToForumsById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetNumberAccessToForumsById(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' The Result element is read back as an integer; the value at index 0 is a boxed
            ' Integer when the call succeeds.
            Dim results() As Object = Me.Invoke("SOAPGetNumberAccessToForumsById", New Object() {iUserId, iCourseId})
            ' CType unboxes the Integer. By Visual Basic conversion rules a Nothing here would
            ' become 0, so a 0 result alone does not show whether a value was actually returned.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SOAPGetNumberAccessToForumsByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            ' Forwards with a Nothing userState.
            Me.SOAPGetNumberAccessToForumsByIdAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SOAPGetNumberAccessToForumsByIdAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetNumberAccessToForumsByIdOperationCompleted Is Nothing) Then
                Me.SOAPGetNumberAccessToForumsByIdOperationCompleted = AddressOf Me.OnSOAPGetNumberAccessToForumsByIdOperationCompleted
            End If
            ' iUserId is an Integer, but iCourseId is a Short, as in the blocking call; both go in
            ' that order.
            Me.InvokeAsync("SOAPGetNumberAccessToForumsById", New Object() {iUserId, iCourseId}, Me.SOAPGetNumberAccessToForumsByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetNumberAccessToForumsByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetNumberAccessToForumsByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The integer result travels in SOAPGetNumberAccessToForumsByIdCompletedEventArgs
                ' through invokeArgs.Results.
                RaiseEvent SOAPGetNumberAccessToForumsByIdCompleted(Me, New SOAPGetNumberAccessToForumsByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetNumberAccessToForumByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetNumberAccessToForumByLogin(ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' The operation name here says Forum, while the by-id variant says Forums. The string
            ' must match this method's name exactly, or Invoke cannot find the method's SOAP
            ' metadata.
            Dim results() As Object = Me.Invoke("SOAPGetNumberAccessToForumByLogin", New Object() {sLogin, iCourseId})
            ' Unboxes the integer count; a Nothing would convert to 0, as in the by-id variant.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SOAPGetNumberAccessToForumByLoginAsync(ByVal sLogin As String, ByVal iCourseId As Short)
            ' Forwards to the two-argument overload with Nothing as userState, so completions of
            ' calls made through this overload cannot be told apart by state.
            Me.SOAPGetNumberAccessToForumByLoginAsync(sLogin, iCourseId, Nothing)
        End Sub
        
    End Class
    
End Namespace
