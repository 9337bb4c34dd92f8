' Wraps remote student-account operations as calls on a SOAP client, with one blocking method, two
' asynchronous starters and one private completion handler per operation. Each blocking method
' packs its arguments into an object array in declared order and passes it to the base class
' Invoke. Invoke sends an RPC-style request and returns the decoded reply as an object array,
' whose first slot holds any return value. The asynchronous starters create a per-operation
' callback delegate on first use, cache it in an instance field, and pass it to InvokeAsync. The
' matching handler later turns the base class result into that operation's Completed event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute supplies the SOAPAction header and the namespace of the request and
        ''' response wrapper elements. The return value is read from an element named Result because
        ''' of the attribute on the return type, so both names must match what the service sends and
        ''' expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPValidateUser", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPValidateUser(ByVal sLogin As String, ByVal sPassWord As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Short
            ' The string passed to Invoke must equal this method's own name, because the base
            ' class finds the SOAP metadata declared above by that name. Login then password is
            ' the order the values are matched to parameter elements. A SOAP fault from the server
            ' arrives here as a thrown exception rather than as a return value.
            Dim results() As Object = Me.Invoke("SOAPValidateUser", New Object() {sLogin, sPassWord})
            ' Slot 0 of the reply holds the decoded Result element, which is narrowed to Short and
            ' returned without any mapping to a Boolean or an enum.
            Return CType(results(0),Short)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as user state, so the completion event reports Nothing as
        ''' UserState. To tell overlapping validations apart, use the overload that takes a state.
        ''' </summary>
        Public Overloads Sub SOAPValidateUserAsync(ByVal sLogin As String, ByVal sPassWord As String)
            Me.SOAPValidateUserAsync(sLogin, sPassWord, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the request unchanged and comes back in the completion event
        ''' args. It is also the key the base class CancelAsync uses to cancel this particular call.
        ''' </summary>
        Public Overloads Sub SOAPValidateUserAsync(ByVal sLogin As String, ByVal sPassWord As String, ByVal userState As Object)
            ' The callback delegate is built once per client instance, on the first asynchronous
            ' call, and then reused by every later call.
            If (Me.SOAPValidateUserOperationCompleted Is Nothing) Then
                Me.SOAPValidateUserOperationCompleted = AddressOf Me.OnSOAPValidateUserOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply or an error arrives, the base class
            ' calls the cached delegate with an InvokeCompletedEventArgs, posted through the
            ' synchronization context captured when this method ran, for example the UI thread in
            ' a forms application.
            Me.InvokeAsync("SOAPValidateUser", New Object() {sLogin, sPassWord}, Me.SOAPValidateUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous validation finishes, whether it succeeded, failed or was
        ''' cancelled, and re-raises the outcome as the typed event.
        ''' </summary>
        Private Sub OnSOAPValidateUserOperationCompleted(ByVal arg As Object)
            ' SOAPValidateUserCompletedEvent is the hidden delegate field Visual Basic generates
            ' behind the SOAPValidateUserCompleted event. When it is Nothing, no args object is
            ' built and the result is dropped.
            If (Not (Me.SOAPValidateUserCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class passing an InvokeCompletedEventArgs to this
                ' callback; any other object would throw InvalidCastException on the completion
                ' thread.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. When Error is
                ' set or Cancelled is true, Results holds no usable reply, so subscribers should
                ' test those two first.
                RaiseEvent SOAPValidateUserCompleted(Me, New SOAPValidateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same RPC wiring as the validation call, but this operation has no return
        ''' element, so there is no Result attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPLogOutUser", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPLogOutUser()
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-element array,
            ' so the request carries no parameters. The reply array is discarded because the
            ' operation returns nothing.
            Me.Invoke("SOAPLogOutUser", New Object(-1) {})
        End Sub
        
        ''' <summary>
        ''' Starts the log-out with Nothing as user state, which the Completed event hands back as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub SOAPLogOutUserAsync()
            Me.SOAPLogOutUserAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' This operation has its own callback field and handler, separate from every other
        ''' operation, so each completion is routed to the matching event.
        ''' </summary>
        Public Overloads Sub SOAPLogOutUserAsync(ByVal userState As Object)
            If (Me.SOAPLogOutUserOperationCompleted Is Nothing) Then
                Me.SOAPLogOutUserOperationCompleted = AddressOf Me.OnSOAPLogOutUserOperationCompleted
            End If
            ' Sends the same empty argument array as the blocking call.
            Me.InvokeAsync("SOAPLogOutUser", New Object(-1) {}, Me.SOAPLogOutUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The log-out is a Sub, so its completion is raised with the plain
        ''' AsyncCompletedEventArgs, which has no result property.
        ''' </summary>
        Private Sub OnSOAPLogOutUserOperationCompleted(ByVal arg As Object)
            ' Same subscriber test as in the validation handler: with no handler attached, nothing
            ' is built or raised.
            If (Not (Me.SOAPLogOutUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results is not forwarded because the operation declares no return
                ' value. Subscribers learn only whether the call failed or was cancelled, plus
                ' their own state.
                RaiseEvent SOAPLogOutUserCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Short from the Result element, as SOAPValidateUser does, but sends no
        ''' arguments at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPIsUserLoggedOn", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPIsUserLoggedOn() As <System.Xml.Serialization.SoapElementAttribute("Result")> Short
            ' A zero-length argument array, as in SOAPLogOutUser. The request body names only the
            ' operation.
            Dim results() As Object = Me.Invoke("SOAPIsUserLoggedOn", New Object(-1) {})
            ' With no out parameters the reply array carries just the return value, so reading
            ' slot 0 is enough.
            Return CType(results(0),Short)
        End Function
        
        ''' <summary>
        ''' Nothing is passed as user state. Concurrent checks started this way cannot be told apart
        ''' in the Completed event.
        ''' </summary>
        Public Overloads Sub SOAPIsUserLoggedOnAsync()
            Me.SOAPIsUserLoggedOnAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches this operation's callback on first use, like the other asynchronous starters.
        ''' </summary>
        Public Overloads Sub SOAPIsUserLoggedOnAsync(ByVal userState As Object)
            If (Me.SOAPIsUserLoggedOnOperationCompleted Is Nothing) Then
                Me.SOAPIsUserLoggedOnOperationCompleted = AddressOf Me.OnSOAPIsUserLoggedOnOperationCompleted
            End If
            ' Passes an empty argument array and the cached callback; userState is passed through
            ' for the event and for CancelAsync.
            Me.InvokeAsync("SOAPIsUserLoggedOn", New Object(-1) {}, Me.SOAPIsUserLoggedOnOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class completion into SOAPIsUserLoggedOnCompleted, and only when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnSOAPIsUserLoggedOnOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPIsUserLoggedOnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded so the typed args can expose the Short reply. If Error is
                ' set, there is no reply to read.
                RaiseEvent SOAPIsUserLoggedOnCompleted(Me, New SOAPIsUserLoggedOnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends eight String values and reads an Integer, not a Short as the validation calls do.
        ''' dCancelDate and sCoursesExpire are typed String, so no date conversion or formatting
        ''' happens here: the text goes out exactly as the caller supplied it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddStudent", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPAddStudent(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' The array order must mirror the parameter list. Values are matched to parameter
            ' elements by position, so reordering one list without the other sends each value
            ' under another parameter's name, with no error.
            Dim results() As Object = Me.Invoke("SOAPAddStudent", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo})
            ' Slot 0 is narrowed to Integer. The client passes it through without interpreting it.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards all eight values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPAddStudentAsync(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            Me.SOAPAddStudentAsync(sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback caching as the other starters; the eight values are packed in the
        ''' same order as the blocking call.
        ''' </summary>
        Public Overloads Sub SOAPAddStudentAsync(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            If (Me.SOAPAddStudentOperationCompleted Is Nothing) Then
                Me.SOAPAddStudentOperationCompleted = AddressOf Me.OnSOAPAddStudentOperationCompleted
            End If
            ' The argument array here must keep the same order as in SOAPAddStudent, or the
            ' asynchronous and blocking paths would send different requests for the same inputs.
            Me.InvokeAsync("SOAPAddStudent", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo}, Me.SOAPAddStudentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SOAPAddStudentAsync. Its typed args receive Results, so
        ''' subscribers can read the Integer reply.
        ''' </summary>
        Private Sub OnSOAPAddStudentOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPAddStudentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel alongside Results. Check them before reading the
                ' reply.
                RaiseEvent SOAPAddStudentCompleted(Me, New SOAPAddStudentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Differs from SOAPAddStudent only by sCoursesStart, placed between dCancelDate and
        ''' sCoursesExpire. It has its own method name and SOAPAction, so it is a separate server
        ''' operation rather than an overload.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddStudent2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPAddStudent2(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' Nine values; sCoursesStart is seventh, just ahead of sCoursesExpire, matching the
            ' declaration order.
            Dim results() As Object = Me.Invoke("SOAPAddStudent2", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards the nine values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPAddStudent2Async(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            Me.SOAPAddStudent2Async(sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback field, so completions of SOAPAddStudent and SOAPAddStudent2 never
        ''' share a handler.
        ''' </summary>
        Public Overloads Sub SOAPAddStudent2Async(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            If (Me.SOAPAddStudent2OperationCompleted Is Nothing) Then
                Me.SOAPAddStudent2OperationCompleted = AddressOf Me.OnSOAPAddStudent2OperationCompleted
            End If
            ' The nine-value array mirrors the one in SOAPAddStudent2; keep the two in step.
            Me.InvokeAsync("SOAPAddStudent2", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo}, Me.SOAPAddStudent2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SOAPAddStudent2Completed with the Integer reply carried in Results.
        ''' </summary>
        Private Sub OnSOAPAddStudent2OperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPAddStudent2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied straight from the base class
                ' args.
                RaiseEvent SOAPAddStudent2Completed(Me, New SOAPAddStudent2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Extends the SOAPAddStudent2 parameter set with sIdentityCard as the tenth and last
        ''' value, again as its own SOAP operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddStudent3", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPAddStudent3(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' sIdentityCard goes in the final slot, index 9 of the ten-element array.
            Dim results() As Object = Me.Invoke("SOAPAddStudent3", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards the ten values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPAddStudent3Async(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String)
            Me.SOAPAddStudent3Async(sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same one-time callback creation as the other starters, with a field reserved for this
        ''' operation.
        ''' </summary>
        Public Overloads Sub SOAPAddStudent3Async(ByVal sLogin As String, ByVal sPass As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String, ByVal userState As Object)
            If (Me.SOAPAddStudent3OperationCompleted Is Nothing) Then
                Me.SOAPAddStudent3OperationCompleted = AddressOf Me.OnSOAPAddStudent3OperationCompleted
            End If
            ' The array must match the blocking call's ten-value order exactly.
            Me.InvokeAsync("SOAPAddStudent3", New Object() {sLogin, sPass, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard}, Me.SOAPAddStudent3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SOAPAddStudent3Async. It forwards Results so the Integer reply is
        ''' available to subscribers.
        ''' </summary>
        Private Sub OnSOAPAddStudent3OperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPAddStudent3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when at least one handler is attached to SOAPAddStudent3Completed.
                RaiseEvent SOAPAddStudent3Completed(Me, New SOAPAddStudent3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletion keyed by a login string. It returns nothing, so a normal return only means no
        ''' SOAP fault came back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPDelStudentByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPDelStudentByLogin(ByVal sLogin As String)
            ' A one-element array holding the login. The reply array is ignored.
            Me.Invoke("SOAPDelStudentByLogin", New Object() {sLogin})
        End Sub
        
        ''' <summary>
        ''' Starts the deletion with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPDelStudentByLoginAsync(ByVal sLogin As String)
            Me.SOAPDelStudentByLoginAsync(sLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState lets the caller match the completion to this deletion, or cancel it through
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub SOAPDelStudentByLoginAsync(ByVal sLogin As String, ByVal userState As Object)
            If (Me.SOAPDelStudentByLoginOperationCompleted Is Nothing) Then
                Me.SOAPDelStudentByLoginOperationCompleted = AddressOf Me.OnSOAPDelStudentByLoginOperationCompleted
            End If
            ' Hands the single login and the cached callback to the base class.
            Me.InvokeAsync("SOAPDelStudentByLogin", New Object() {sLogin}, Me.SOAPDelStudentByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Because the operation is a Sub, completion is reported without a result.
        ''' </summary>
        Private Sub OnSOAPDelStudentByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPDelStudentByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers see only Error, Cancelled and UserState.
                RaiseEvent SOAPDelStudentByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletion keyed by an Integer id instead of a login; it is otherwise identical to
        ''' SOAPDelStudentByLogin.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPDelStudentByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPDelStudentByUserId(ByVal iUserId As Integer)
            ' The Integer is boxed into the object array and serialized from its declared
            ' parameter type.
            Me.Invoke("SOAPDelStudentByUserId", New Object() {iUserId})
        End Sub
        
        ''' <summary>
        ''' Starts the id-based deletion with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPDelStudentByUserIdAsync(ByVal iUserId As Integer)
            Me.SOAPDelStudentByUserIdAsync(iUserId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates this operation's callback once, then reuses it.
        ''' </summary>
        Public Overloads Sub SOAPDelStudentByUserIdAsync(ByVal iUserId As Integer, ByVal userState As Object)
            If (Me.SOAPDelStudentByUserIdOperationCompleted Is Nothing) Then
                Me.SOAPDelStudentByUserIdOperationCompleted = AddressOf Me.OnSOAPDelStudentByUserIdOperationCompleted
            End If
            ' Passes the boxed id with the cached callback.
            Me.InvokeAsync("SOAPDelStudentByUserId", New Object() {iUserId}, Me.SOAPDelStudentByUserIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reports completion of the id-based deletion without a result value.
        ''' </summary>
        Private Sub OnSOAPDelStudentByUserIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPDelStudentByUserIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Same AsyncCompletedEventArgs shape as the other operations that return nothing.
                RaiseEvent SOAPDelStudentByUserIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sPrevLogin is sent in the first slot, ahead of sLogin, and the remaining fields follow
        ''' the SOAPAddStudent order with no password. Nothing is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditStudentByLogin(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Eight values: sPrevLogin, sLogin, then names, email, cancel date, course expiry and
            ' extra info. Swapping the first two changes which login the server receives in each
            ' position.
            Me.Invoke("SOAPEditStudentByLogin", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo})
        End Sub
        
        ''' <summary>
        ''' Forwards the eight values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            Me.SOAPEditStudentByLoginAsync(sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback caching, in this operation's own field.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLoginAsync(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            If (Me.SOAPEditStudentByLoginOperationCompleted Is Nothing) Then
                Me.SOAPEditStudentByLoginOperationCompleted = AddressOf Me.OnSOAPEditStudentByLoginOperationCompleted
            End If
            ' Must keep the blocking call's order, with sPrevLogin first.
            Me.InvokeAsync("SOAPEditStudentByLogin", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo}, Me.SOAPEditStudentByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the edit. No result is forwarded because the operation is a Sub.
        ''' </summary>
        Private Sub OnSOAPEditStudentByLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPEditStudentByLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers learn only about failure, cancellation and their own state.
                RaiseEvent SOAPEditStudentByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds sCoursesStart before sCoursesExpire, the same way SOAPAddStudent2 extends
        ''' SOAPAddStudent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByLogin2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditStudentByLogin2(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Nine values; sCoursesStart is seventh.
            Me.Invoke("SOAPEditStudentByLogin2", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo})
        End Sub
        
        ''' <summary>
        ''' Forwards the nine values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLogin2Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            Me.SOAPEditStudentByLogin2Async(sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds this operation's callback on first use.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLogin2Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            If (Me.SOAPEditStudentByLogin2OperationCompleted Is Nothing) Then
                Me.SOAPEditStudentByLogin2OperationCompleted = AddressOf Me.OnSOAPEditStudentByLogin2OperationCompleted
            End If
            ' The array order matches the blocking SOAPEditStudentByLogin2.
            Me.InvokeAsync("SOAPEditStudentByLogin2", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo}, Me.SOAPEditStudentByLogin2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reports completion of the nine-value edit.
        ''' </summary>
        Private Sub OnSOAPEditStudentByLogin2OperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPEditStudentByLogin2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No Results are forwarded: Error, Cancelled and UserState only.
                RaiseEvent SOAPEditStudentByLogin2Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds sIdentityCard as the tenth and last value to the SOAPEditStudentByLogin2 set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByLogin3", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditStudentByLogin3(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String)
            ' sIdentityCard sits at index 9, after sExtraInfo.
            Me.Invoke("SOAPEditStudentByLogin3", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard})
        End Sub
        
        ''' <summary>
        ''' Forwards the ten values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLogin3Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String)
            Me.SOAPEditStudentByLogin3Async(sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses a callback field separate from the other edit variants.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByLogin3Async(ByVal sPrevLogin As String, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String, ByVal userState As Object)
            If (Me.SOAPEditStudentByLogin3OperationCompleted Is Nothing) Then
                Me.SOAPEditStudentByLogin3OperationCompleted = AddressOf Me.OnSOAPEditStudentByLogin3OperationCompleted
            End If
            ' The ten-value order must stay identical to the blocking call.
            Me.InvokeAsync("SOAPEditStudentByLogin3", New Object() {sPrevLogin, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard}, Me.SOAPEditStudentByLogin3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the ten-value edit.
        ''' </summary>
        Private Sub OnSOAPEditStudentByLogin3OperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPEditStudentByLogin3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when SOAPEditStudentByLogin3Completed has a handler, and without a
                ' result.
                RaiseEvent SOAPEditStudentByLogin3Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The record key is an Integer iUserId in the first slot instead of sPrevLogin. The other
        ''' seven fields follow the SOAPEditStudentByLogin order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditStudentByUserId(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' The boxed iUserId goes first, then the seven strings.
            Me.Invoke("SOAPEditStudentByUserId", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo})
        End Sub
        
        ''' <summary>
        ''' Forwards the eight values with Nothing as user state.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByUserIdAsync(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            Me.SOAPEditStudentByUserIdAsync(iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback once per instance for this operation.
        ''' </summary>
        Public Overloads Sub SOAPEditStudentByUserIdAsync(ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            If (Me.SOAPEditStudentByUserIdOperationCompleted Is Nothing) Then
                Me.SOAPEditStudentByUserIdOperationCompleted = AddressOf Me.OnSOAPEditStudentByUserIdOperationCompleted
            End If
            ' The argument order matches the blocking SOAPEditStudentByUserId.
            Me.InvokeAsync("SOAPEditStudentByUserId", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesExpire, sExtraInfo}, Me.SOAPEditStudentByUserIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class completion into SOAPEditStudentByUserIdCompleted.
        ''' </summary>
        Private Sub OnSOAPEditStudentByUserIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPEditStudentByUserIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like every operation here that returns nothing, only error, cancel flag and user
                ' state reach the subscriber.
                RaiseEvent SOAPEditStudentByUserIdCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
