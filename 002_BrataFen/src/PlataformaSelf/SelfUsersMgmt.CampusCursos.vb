' Sends student, campus and course requests to a remote SOAP service as RPC-style calls through
' the SoapHttpClientProtocol base class. Each operation has a blocking method, and most also have
' a pair of Async overloads. Blocking methods pack their arguments into an Object array in
' parameter order and hand it to Invoke, which finds the matching SoapRpcMethodAttribute through
' the method name string; any return value comes back in element 0 of the result array. Async
' overloads create one completion delegate per operation on first use and pass it to InvokeAsync.
' The matching private handler then turns the library's InvokeCompletedEventArgs into that
' operation's Completed event, so async failures arrive as event data rather than as thrown
' exceptions.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByUserId2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub [SOAPEditStudentByUserId2](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Invoke finds this call's SOAP metadata by the name string, so the string must stay
            ' equal to this method's name. The nine values are matched to the parameters by
            ' position and must keep their declared order. No value is returned, so the result
            ' array is discarded. A SOAP fault from the service surfaces here as an exception
            ' thrown by Invoke.
            Me.Invoke("SOAPEditStudentByUserId2", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPEditStudentByUserId2Async](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Passing Nothing as userState means the Completed event cannot tell this call apart
            ' from others by its state, and CancelAsync cannot target it by state.
            Me.[SOAPEditStudentByUserId2Async](iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPEditStudentByUserId2Async](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            ' The delegate field is filled on the first async call and then reused by every later
            ' call on this instance, so all of this operation's async calls share one handler.
            If (Me.[SOAPEditStudentByUserId2OperationCompleted] Is Nothing) Then
                Me.[SOAPEditStudentByUserId2OperationCompleted] = AddressOf Me.[OnSOAPEditStudentByUserId2OperationCompleted]
            End If
            ' The name given here is the blocking method's name, so InvokeAsync reuses that
            ' method's SoapRpcMethodAttribute; renaming SOAPEditStudentByUserId2 without this
            ' string breaks both paths. Control returns at once, and the outcome arrives later
            ' through the delegate.
            Me.InvokeAsync("SOAPEditStudentByUserId2", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo}, Me.[SOAPEditStudentByUserId2OperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call ends, whether it succeeded, failed or was cancelled; arg is the
        ''' library's InvokeCompletedEventArgs typed as Object.
        ''' </summary>
        Private Sub [OnSOAPEditStudentByUserId2OperationCompleted](ByVal arg As Object)
            ' SOAPEditStudentByUserId2CompletedEvent is the backing field VB creates for the
            ' event, so it is Nothing while no handler is attached; in that case the outcome,
            ' including any error, is dropped without notice.
            If (Not (Me.[SOAPEditStudentByUserId2CompletedEvent] Is Nothing)) Then
                ' The cast relies on InvokeAsync always passing InvokeCompletedEventArgs to this
                ' callback; any other object would raise InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation returns no value, so the plain AsyncCompletedEventArgs is enough.
                ' It forwards Error, Cancelled and UserState, so subscribers must check Error
                ' before assuming the edit reached the service.
                RaiseEvent [SOAPEditStudentByUserId2Completed](Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditStudentByUserId3", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub [SOAPEditStudentByUserId3](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String)
            ' Same request shape as SOAPEditStudentByUserId2, with sIdentityCard appended as a
            ' tenth value. The array must list all ten values in parameter order, with the
            ' identity card last.
            Me.Invoke("SOAPEditStudentByUserId3", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPEditStudentByUserId3Async](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String)
            ' Forwards to the overload below with a Nothing user state; the delegate setup and
            ' dispatch happen there.
            Me.[SOAPEditStudentByUserId3Async](iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPEditStudentByUserId3Async](ByVal iUserId As Integer, ByVal sLogin As String, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal sIdentityCard As String, ByVal userState As Object)
            ' Each operation owns its own delegate field, so completions of this version never
            ' reach the handler of version 2, even when both run at once on the same instance.
            If (Me.[SOAPEditStudentByUserId3OperationCompleted] Is Nothing) Then
                Me.[SOAPEditStudentByUserId3OperationCompleted] = AddressOf Me.[OnSOAPEditStudentByUserId3OperationCompleted]
            End If
            ' The ten-value array here must stay identical in order to the blocking call's array,
            ' since both are bound to the same attributed method.
            Me.InvokeAsync("SOAPEditStudentByUserId3", New Object() {iUserId, sLogin, sName, sLastName, sEmail, dCancelDate, sCoursesStart, sCoursesExpire, sExtraInfo, sIdentityCard}, Me.[SOAPEditStudentByUserId3OperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the version 2 handler: it checks for subscribers, casts arg, and raises a
        ''' result-less completion event.
        ''' </summary>
        Private Sub [OnSOAPEditStudentByUserId3OperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPEditStudentByUserId3CompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive no confirmation value, only Error and Cancelled, so success
                ' means Error is Nothing and Cancelled is False.
                RaiseEvent [SOAPEditStudentByUserId3Completed](Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetAllCampus", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetAllCampus]() As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' New Object(-1) {} is an empty array, because a VB upper bound of -1 gives zero
            ' elements; the service takes no arguments. Invoke returns the deserialized reply
            ' values, with the return value at index 0.
            Dim results() As Object = Me.Invoke("SOAPGetAllCampus", New Object(-1) {})
            ' The SoapElementAttribute("Result") on the return type names the reply element read
            ' here. If the reply carries no value, CType yields Nothing for the String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetAllCampusAsync]()
            ' A convenience overload that passes Nothing as the user state.
            Me.[SOAPGetAllCampusAsync](Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetAllCampusAsync](ByVal userState As Object)
            ' Lazy creation of the delegate means the handler is bound only once, however many
            ' times this async call is made.
            If (Me.[SOAPGetAllCampusOperationCompleted] Is Nothing) Then
                Me.[SOAPGetAllCampusOperationCompleted] = AddressOf Me.[OnSOAPGetAllCampusOperationCompleted]
            End If
            ' Passes the same empty argument array as the blocking call; the returned string is
            ' read later by the completion handler, not here.
            Me.InvokeAsync("SOAPGetAllCampus", New Object(-1) {}, Me.[SOAPGetAllCampusOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Unlike the edit handlers, this one must carry a result, so it builds the typed
        ''' SOAPGetAllCampusCompletedEventArgs.
        ''' </summary>
        Private Sub [OnSOAPGetAllCampusOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetAllCampusCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results holds the whole reply array, and the typed event args receive
                ' it along with Error, Cancelled and UserState. When Error is set, the results
                ' should not be relied on.
                RaiseEvent [SOAPGetAllCampusCompleted](Me, New SOAPGetAllCampusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetCampusCourses", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetCampusCourses](ByVal iCampusId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' iCampusId is a Short, so callers holding an Integer id must narrow it; for example,
            ' CShort(40000) throws OverflowException before any request is sent, since Short ends
            ' at 32767.
            Dim results() As Object = Me.Invoke("SOAPGetCampusCourses", New Object() {iCampusId})
            ' Returns element 0 cast to String. What the string contains is defined by the
            ' service, and nothing here parses it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetCampusCoursesAsync](ByVal iCampusId As Short)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetCampusCoursesAsync](iCampusId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetCampusCoursesAsync](ByVal iCampusId As Short, ByVal userState As Object)
            ' Same once-only delegate binding as the other operations, using this operation's own
            ' field.
            If (Me.[SOAPGetCampusCoursesOperationCompleted] Is Nothing) Then
                Me.[SOAPGetCampusCoursesOperationCompleted] = AddressOf Me.[OnSOAPGetCampusCoursesOperationCompleted]
            End If
            ' The single-element array carries the Short id unchanged, so its value in the SOAP
            ' message matches what the caller passed.
            Me.InvokeAsync("SOAPGetCampusCourses", New Object() {iCampusId}, Me.[SOAPGetCampusCoursesOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Raises SOAPGetCampusCoursesCompleted only when a handler is attached; otherwise the
        ''' fetched result is lost.
        ''' </summary>
        Private Sub [OnSOAPGetCampusCoursesOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetCampusCoursesCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds SOAPGetCampusCoursesCompletedEventArgs from the reply array so
                ' subscribers get the course string together with the error and state.
                RaiseEvent [SOAPGetCampusCoursesCompleted](Me, New SOAPGetCampusCoursesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesExpByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesExpByLogin](ByVal sLogin As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Looks up by login string. This method and SOAPGetStudentCoursesExpByUserId send
            ' different keys to separate operations, and both return the service's string
            ' unchanged.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesExpByLogin", New Object() {sLogin})
            ' Element 0 holds the Result element of the reply, cast to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesExpByLoginAsync](ByVal sLogin As String)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesExpByLoginAsync](sLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesExpByLoginAsync](ByVal sLogin As String, ByVal userState As Object)
            ' The delegate field is set once per instance and shared by every async call to this
            ' operation.
            If (Me.[SOAPGetStudentCoursesExpByLoginOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesExpByLoginOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesExpByLoginOperationCompleted]
            End If
            ' sLogin is passed as given; no trimming or empty check happens on the client side.
            Me.InvokeAsync("SOAPGetStudentCoursesExpByLogin", New Object() {sLogin}, Me.[SOAPGetStudentCoursesExpByLoginOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Relays completion only when SOAPGetStudentCoursesExpByLoginCompleted has at least one
        ''' handler.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesExpByLoginOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesExpByLoginCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed event args carry the reply array, so the result is read from them after
                ' checking Error and Cancelled.
                RaiseEvent [SOAPGetStudentCoursesExpByLoginCompleted](Me, New SOAPGetStudentCoursesExpByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesExpByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesExpByUserId](ByVal iUserId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Same request as the login variant, but keyed by the Integer user id; the id travels
            ' as the only array element.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesExpByUserId", New Object() {iUserId})
            ' Cast of element 0 to String, as in every string-returning call here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesExpByUserIdAsync](ByVal iUserId As Integer)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesExpByUserIdAsync](iUserId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesExpByUserIdAsync](ByVal iUserId As Integer, ByVal userState As Object)
            ' Binds OnSOAPGetStudentCoursesExpByUserIdOperationCompleted the first time this async
            ' call runs.
            If (Me.[SOAPGetStudentCoursesExpByUserIdOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesExpByUserIdOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesExpByUserIdOperationCompleted]
            End If
            ' The operation name string must match the blocking method's name so InvokeAsync finds
            ' its SOAP metadata.
            Me.InvokeAsync("SOAPGetStudentCoursesExpByUserId", New Object() {iUserId}, Me.[SOAPGetStudentCoursesExpByUserIdOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the user-id expiry query; it does nothing when no subscriber exists.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesExpByUserIdOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesExpByUserIdCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the reply array in SOAPGetStudentCoursesExpByUserIdCompletedEventArgs for
                ' subscribers.
                RaiseEvent [SOAPGetStudentCoursesExpByUserIdCompleted](Me, New SOAPGetStudentCoursesExpByUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesDatesByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesDatesByLogin](ByVal sLogin As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Queries course dates by login. The returned string's layout is set by the service
            ' and is passed back untouched.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesDatesByLogin", New Object() {sLogin})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesDatesByLoginAsync](ByVal sLogin As String)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesDatesByLoginAsync](sLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesDatesByLoginAsync](ByVal sLogin As String, ByVal userState As Object)
            ' One delegate per operation; setting it lazily avoids creating it for instances that
            ' never call this async path.
            If (Me.[SOAPGetStudentCoursesDatesByLoginOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesDatesByLoginOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesDatesByLoginOperationCompleted]
            End If
            ' The returned value is not available here; it comes through
            ' SOAPGetStudentCoursesDatesByLoginCompleted.
            Me.InvokeAsync("SOAPGetStudentCoursesDatesByLogin", New Object() {sLogin}, Me.[SOAPGetStudentCoursesDatesByLoginOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Raises the event only when a handler is attached.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesDatesByLoginOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesDatesByLoginCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args pass along Results together with the error, cancel flag and
                ' caller state.
                RaiseEvent [SOAPGetStudentCoursesDatesByLoginCompleted](Me, New SOAPGetStudentCoursesDatesByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesDatesByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesDatesByUserId](ByVal iUserId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Dates query keyed by user id instead of login, sending a one-element array.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesDatesByUserId", New Object() {iUserId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesDatesByUserIdAsync](ByVal iUserId As Integer)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesDatesByUserIdAsync](iUserId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesDatesByUserIdAsync](ByVal iUserId As Integer, ByVal userState As Object)
            ' Binds the completion handler on first use and reuses it afterwards.
            If (Me.[SOAPGetStudentCoursesDatesByUserIdOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesDatesByUserIdOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesDatesByUserIdOperationCompleted]
            End If
            ' InvokeAsync returns immediately, and the handler below runs when the reply or a
            ' failure arrives.
            Me.InvokeAsync("SOAPGetStudentCoursesDatesByUserId", New Object() {iUserId}, Me.[SOAPGetStudentCoursesDatesByUserIdOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Completion relay for the dates-by-user-id query.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesDatesByUserIdOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesDatesByUserIdCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the dates string from the typed args after confirming Error is
                ' Nothing.
                RaiseEvent [SOAPGetStudentCoursesDatesByUserIdCompleted](Me, New SOAPGetStudentCoursesDatesByUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesByLogin](ByVal sLogin As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Fetches the student's courses by login, without the expiry or date variants above.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesByLogin", New Object() {sLogin})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesByLoginAsync](ByVal sLogin As String)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesByLoginAsync](sLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesByLoginAsync](ByVal sLogin As String, ByVal userState As Object)
            ' Same lazy delegate binding pattern, with a field separate from the other course
            ' queries.
            If (Me.[SOAPGetStudentCoursesByLoginOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesByLoginOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesByLoginOperationCompleted]
            End If
            ' The login string is the only argument, in the position the attributed method
            ' declares.
            Me.InvokeAsync("SOAPGetStudentCoursesByLogin", New Object() {sLogin}, Me.[SOAPGetStudentCoursesByLoginOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Relays the course list only when someone listens to
        ''' SOAPGetStudentCoursesByLoginCompleted.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesByLoginOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesByLoginCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results in SOAPGetStudentCoursesByLoginCompletedEventArgs.
                RaiseEvent [SOAPGetStudentCoursesByLoginCompleted](Me, New SOAPGetStudentCoursesByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetStudentCoursesByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetStudentCoursesByUserId](ByVal iUserId As Integer) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The same courses query keyed by the Integer user id.
            Dim results() As Object = Me.Invoke("SOAPGetStudentCoursesByUserId", New Object() {iUserId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesByUserIdAsync](ByVal iUserId As Integer)
            ' Forwards with Nothing as the user state.
            Me.[SOAPGetStudentCoursesByUserIdAsync](iUserId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetStudentCoursesByUserIdAsync](ByVal iUserId As Integer, ByVal userState As Object)
            ' Creates the completion delegate once for this instance.
            If (Me.[SOAPGetStudentCoursesByUserIdOperationCompleted] Is Nothing) Then
                Me.[SOAPGetStudentCoursesByUserIdOperationCompleted] = AddressOf Me.[OnSOAPGetStudentCoursesByUserIdOperationCompleted]
            End If
            ' Sends the user id as the single SOAP argument.
            Me.InvokeAsync("SOAPGetStudentCoursesByUserId", New Object() {iUserId}, Me.[SOAPGetStudentCoursesByUserIdOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Completion relay for the courses-by-user-id query.
        ''' </summary>
        Private Sub [OnSOAPGetStudentCoursesByUserIdOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetStudentCoursesByUserIdCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the reply array and status to subscribers through the typed args.
                RaiseEvent [SOAPGetStudentCoursesByUserIdCompleted](Me, New SOAPGetStudentCoursesByUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetExtraInfoByLogin", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetExtraInfoByLogin](ByVal sLogin As String, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The two values go in order, login then course id. iCourseId is a Short, so the same
            ' narrowing limit as iCampusId applies to callers.
            Dim results() As Object = Me.Invoke("SOAPGetExtraInfoByLogin", New Object() {sLogin, iCourseId})
            ' Returns the extra-info string for that login and course pair as the service sends
            ' it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetExtraInfoByLoginAsync](ByVal sLogin As String, ByVal iCourseId As Short)
            ' Forwards both keys with Nothing as the user state.
            Me.[SOAPGetExtraInfoByLoginAsync](sLogin, iCourseId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetExtraInfoByLoginAsync](ByVal sLogin As String, ByVal iCourseId As Short, ByVal userState As Object)
            ' Lazily binds this operation's own handler.
            If (Me.[SOAPGetExtraInfoByLoginOperationCompleted] Is Nothing) Then
                Me.[SOAPGetExtraInfoByLoginOperationCompleted] = AddressOf Me.[OnSOAPGetExtraInfoByLoginOperationCompleted]
            End If
            ' The two-element array order must match the blocking method's parameters, with login
            ' first and course id second.
            Me.InvokeAsync("SOAPGetExtraInfoByLogin", New Object() {sLogin, iCourseId}, Me.[SOAPGetExtraInfoByLoginOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Raises the event only when a handler is attached.
        ''' </summary>
        Private Sub [OnSOAPGetExtraInfoByLoginOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetExtraInfoByLoginCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed args carry the extra-info result along with the status fields.
                RaiseEvent [SOAPGetExtraInfoByLoginCompleted](Me, New SOAPGetExtraInfoByLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetExtraInfoByUserId", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPGetExtraInfoByUserId](ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Same query keyed by user id and course id, sent in that order.
            Dim results() As Object = Me.Invoke("SOAPGetExtraInfoByUserId", New Object() {iUserId, iCourseId})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetExtraInfoByUserIdAsync](ByVal iUserId As Integer, ByVal iCourseId As Short)
            ' Forwards both ids with Nothing as the user state.
            Me.[SOAPGetExtraInfoByUserIdAsync](iUserId, iCourseId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPGetExtraInfoByUserIdAsync](ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            ' Binds the completion handler on first use.
            If (Me.[SOAPGetExtraInfoByUserIdOperationCompleted] Is Nothing) Then
                Me.[SOAPGetExtraInfoByUserIdOperationCompleted] = AddressOf Me.[OnSOAPGetExtraInfoByUserIdOperationCompleted]
            End If
            ' Sends the user id and course id positionally, reusing the blocking method's metadata
            ' by name.
            Me.InvokeAsync("SOAPGetExtraInfoByUserId", New Object() {iUserId, iCourseId}, Me.[SOAPGetExtraInfoByUserIdOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Completion relay for the extra-info-by-user-id query.
        ''' </summary>
        Private Sub [OnSOAPGetExtraInfoByUserIdOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPGetExtraInfoByUserIdCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the result in SOAPGetExtraInfoByUserIdCompletedEventArgs for subscribers.
                RaiseEvent [SOAPGetExtraInfoByUserIdCompleted](Me, New SOAPGetExtraInfoByUserIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPJoinUserToCoursesById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub [SOAPJoinUserToCoursesById](ByVal iUserId As Integer, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' sCoursesExpire and sExtraInfo are sent as plain strings; any list or date layout
            ' inside them is read by the service and not checked here. Nothing is returned, so
            ' only a fault signals failure.
            Me.Invoke("SOAPJoinUserToCoursesById", New Object() {iUserId, sCoursesExpire, sExtraInfo})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPJoinUserToCoursesByIdAsync](ByVal iUserId As Integer, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Forwards with Nothing as the user state.
            Me.[SOAPJoinUserToCoursesByIdAsync](iUserId, sCoursesExpire, sExtraInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub [SOAPJoinUserToCoursesByIdAsync](ByVal iUserId As Integer, ByVal sCoursesExpire As String, ByVal sExtraInfo As String, ByVal userState As Object)
            ' Lazily binds the handler for the join operation.
            If (Me.[SOAPJoinUserToCoursesByIdOperationCompleted] Is Nothing) Then
                Me.[SOAPJoinUserToCoursesByIdOperationCompleted] = AddressOf Me.[OnSOAPJoinUserToCoursesByIdOperationCompleted]
            End If
            ' Sends the three values in parameter order and returns immediately.
            Me.InvokeAsync("SOAPJoinUserToCoursesById", New Object() {iUserId, sCoursesExpire, sExtraInfo}, Me.[SOAPJoinUserToCoursesByIdOperationCompleted], userState)
        End Sub
        
        ''' <summary>
        ''' Completion relay for the join operation.
        ''' </summary>
        Private Sub [OnSOAPJoinUserToCoursesByIdOperationCompleted](ByVal arg As Object)
            If (Not (Me.[SOAPJoinUserToCoursesByIdCompletedEvent] Is Nothing)) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Without a return value, subscribers learn the outcome only from Error and
                ' Cancelled.
                RaiseEvent [SOAPJoinUserToCoursesByIdCompleted](Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPJoinUserToCoursesById2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub [SOAPJoinUserToCoursesById2](ByVal iUserId As Integer, ByVal sCoursesStart As String, ByVal sCoursesExpire As String, ByVal sExtraInfo As String)
            ' Blocks the calling thread until the service replies or faults. Compared with
            ' SOAPJoinUserToCoursesById, it inserts sCoursesStart before sCoursesExpire, and that
            ' order must hold in the array.
            Me.Invoke("SOAPJoinUserToCoursesById2", New Object() {iUserId, sCoursesStart, sCoursesExpire, sExtraInfo})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPUnJoinUserFromCoursesById", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub [SOAPUnJoinUserFromCoursesById](ByVal iUserId As Integer, ByVal sCourses As String)
            ' Sends the user id and the sCourses string; the string's format is decided by the
            ' service. The call blocks until the reply arrives, and a fault is thrown as an
            ' exception.
            Me.Invoke("SOAPUnJoinUserFromCoursesById", New Object() {iUserId, sCourses})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddMgmtTeach", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function [SOAPAddMgmtTeach](ByVal sLogin As String, ByVal sPass As String, ByVal iUserType As Short, ByVal sName As String, ByVal sLastName As String, ByVal sEmail As String, ByVal dCancelDate As String, ByVal sCoursesExpire As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            ' Sends eight values, including sPass and the Short iUserType, in parameter order. The
            ' reply's Result element is read from index 0.
            Dim results() As Object = Me.Invoke("SOAPAddMgmtTeach", New Object() {sLogin, sPass, iUserType, sName, sLastName, sEmail, dCancelDate, sCoursesExpire})
            ' CType to Integer turns a Nothing element into 0, so a returned 0 cannot be told
            ' apart from a missing value by this method alone.
            Return CType(results(0),Integer)
        End Function
        
    End Class
    
End Namespace
