' Calls remote operations for user groups, group membership, periods, cancel dates and user
' searches on a SOAP service, through the SoapHttpClientProtocol base class in RPC-encoded style.
' Each operation follows one shape. A blocking method packs its arguments into an object array and
' calls Invoke. A pair of Async overloads calls InvokeAsync with a per-operation callback, and
' that callback later raises a matching Completed event. The callback delegates and events are
' members of this partial class, and each delegate is created on the first async call for its
' operation and then reused. Operations that return a value read element zero of the results
' array.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute binds the call as RPC style with SOAP encoding. Its first argument is sent
        ''' as the SOAPAction header, and the two namespaces qualify the request and response
        ''' wrapper elements, so all three must match what the server expects. The action string is
        ''' joined to an empty string across a line continuation, which leaves its text unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPChangeCancelDateByLogin"& _ 
            "", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPChangeCancelDateByLogin(ByVal sLogin As String, ByVal dDateCancel As String)
            ' Invoke finds this method by the name string through reflection to read its attribute
            ' and parameters, so the string must stay equal to the method name. Array values are
            ' serialized in parameter order. No return value comes back, and a SOAP fault surfaces
            ' as an exception thrown from this call. The cancel date travels as plain text with no
            ' conversion, so its format is set by the caller.
            MyBase.Invoke("SOAPChangeCancelDateByLogin", New Object() {sLogin, dDateCancel})
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as user state, so the Completed handler gets no state to tell this call
        ''' apart from other pending calls.
        ''' </summary>
        Public Overloads Sub SOAPChangeCancelDateByLoginAsync(ByVal sLogin As String, ByVal dDateCancel As String)
            Me.SOAPChangeCancelDateByLoginAsync(sLogin, dDateCancel, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back unchanged in the Completed event arguments and is
        ''' the value CancelAsync takes to cancel this particular call.
        ''' </summary>
        Public Overloads Sub SOAPChangeCancelDateByLoginAsync(ByVal sLogin As String, ByVal dDateCancel As String, ByVal userState As Object)
            ' The callback delegate is built once per proxy instance, on the first async call, and
            ' reused afterwards, so every async call for this operation routes to the same
            ' handler.
            If (Me.SOAPChangeCancelDateByLoginOperationCompleted Is Nothing) Then
                Me.SOAPChangeCancelDateByLoginOperationCompleted = AddressOf Me.OnSOAPChangeCancelDateByLoginOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. The callback
            ' later runs on the synchronization context captured at this call, so handlers started
            ' from a UI thread can touch controls directly.
            Me.InvokeAsync("SOAPChangeCancelDateByLogin", New Object() {sLogin, dDateCancel}, Me.SOAPChangeCancelDateByLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback that turns the base class's InvokeCompletedEventArgs into the
        ''' arguments carried by the public Completed event.
        ''' </summary>
        Private Sub OnSOAPChangeCancelDateByLoginOperationCompleted(ByVal arg As Object)
            ' VB's hidden backing field for the event is Nothing when no handler is attached. In
            ' that case nothing is raised, and the outcome of the call, including any Error, is
            ' not reported anywhere.
            If (Not (Me.SOAPChangeCancelDateByLoginCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs boxed as Object,
                ' which is why this cast is needed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A Sub operation has no return value, so the plain AsyncCompletedEventArgs
                ' carries only the error, the cancel flag and the caller's state. On failure,
                ' Error holds the exception instead of it being thrown.
                RaiseEvent SOAPChangeCancelDateByLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iCourseId is a 16-bit Short, so ids above 32767 cannot reach this call. For example, a
        ''' caller converting 40000 with CShort gets an OverflowException before any request is
        ''' sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPClosePeriod", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPClosePeriod(ByVal iCourseId As Short, ByVal sNameCon As String, ByVal vUserGroupId As String)
            ' The three values go out positionally as iCourseId, sNameCon and vUserGroupId.
            ' vUserGroupId is declared String here, although group ids are Integer in the edit and
            ' delete calls, so it is sent as text.
            MyBase.Invoke("SOAPClosePeriod", New Object() {iCourseId, sNameCon, vUserGroupId})
        End Sub
        
        ''' <summary>
        ''' Same as the four-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub SOAPClosePeriodAsync(ByVal iCourseId As Short, ByVal sNameCon As String, ByVal vUserGroupId As String)
            Me.SOAPClosePeriodAsync(iCourseId, sNameCon, vUserGroupId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPClosePeriodAsync(ByVal iCourseId As Short, ByVal sNameCon As String, ByVal vUserGroupId As String, ByVal userState As Object)
            ' Lazily creates the shared callback for this operation, as in the cancel-date calls.
            If (Me.SOAPClosePeriodOperationCompleted Is Nothing) Then
                Me.SOAPClosePeriodOperationCompleted = AddressOf Me.OnSOAPClosePeriodOperationCompleted
            End If
            ' The array order here must mirror the synchronous call, because both go through the
            ' same reflected method description.
            Me.InvokeAsync("SOAPClosePeriod", New Object() {iCourseId, sNameCon, vUserGroupId}, Me.SOAPClosePeriodOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPClosePeriodOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the completion is dropped, errors included.
            If (Not (Me.SOAPClosePeriodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event carries no result, because closing a period returns nothing.
                RaiseEvent SOAPClosePeriodCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Besides the RPC binding, the SoapElementAttribute on the return type names the response
        ''' element "Result", and that element is read as the return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetPeriod", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetPeriod(ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Invoke returns the deserialized response values with the return value at index zero.
            Dim results() As Object = Me.Invoke("SOAPGetPeriod", New Object() {iCourseId})
            ' If the response carries a nil result, element zero is Nothing, and the method
            ' returns Nothing rather than an empty string. Callers that parse the text need a
            ' Nothing check.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetPeriodAsync(ByVal iCourseId As Short)
            Me.SOAPGetPeriodAsync(iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The course id is the only request value. userState only travels to the Completed event.
        ''' </summary>
        Public Overloads Sub SOAPGetPeriodAsync(ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetPeriodOperationCompleted Is Nothing) Then
                Me.SOAPGetPeriodOperationCompleted = AddressOf Me.OnSOAPGetPeriodOperationCompleted
            End If
            ' Uses the same "SOAPGetPeriod" name as the blocking call, so both hit the same remote
            ' operation and response shape.
            Me.InvokeAsync("SOAPGetPeriod", New Object() {iCourseId}, Me.SOAPGetPeriodOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetPeriodOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetPeriodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the Sub operations, this raises typed event arguments that receive the
                ' whole Results array, which the plain AsyncCompletedEventArgs has no place for.
                ' Reading the result out of that array is left to that type.
                RaiseEvent SOAPGetPeriodCompleted(Me, New SOAPGetPeriodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns one String whose layout is decided by the server; nothing in this method parses
        ''' or checks it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetUsersCon", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetUsersCon(ByVal iIdCon As Short, ByVal sUserGroupName As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The values go out as iIdCon then sUserGroupName, a Short followed by a String.
            Dim results() As Object = Me.Invoke("SOAPGetUsersCon", New Object() {iIdCon, sUserGroupName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetUsersConAsync(ByVal iIdCon As Short, ByVal sUserGroupName As String)
            Me.SOAPGetUsersConAsync(iIdCon, sUserGroupName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern. Its Completed event also uses typed arguments because the operation
        ''' returns a String.
        ''' </summary>
        Public Overloads Sub SOAPGetUsersConAsync(ByVal iIdCon As Short, ByVal sUserGroupName As String, ByVal userState As Object)
            If (Me.SOAPGetUsersConOperationCompleted Is Nothing) Then
                Me.SOAPGetUsersConOperationCompleted = AddressOf Me.OnSOAPGetUsersConOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetUsersCon", New Object() {iIdCon, sUserGroupName}, Me.SOAPGetUsersConOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetUsersConOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetUsersConCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array on so the String result reaches the event handler.
                RaiseEvent SOAPGetUsersConCompleted(Me, New SOAPGetUsersConCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return element "Result" is read as an Integer here rather than a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddUserGroup", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPAddUserGroup(ByVal iCourseId As Short, ByVal sGroupName As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> Integer
            Dim results() As Object = Me.Invoke("SOAPAddUserGroup", New Object() {iCourseId, sGroupName})
            ' In VB, converting a Nothing element with CType to Integer yields 0, so a nil result
            ' cannot be told apart from a real result of 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SOAPAddUserGroupAsync(ByVal iCourseId As Short, ByVal sGroupName As String)
            Me.SOAPAddUserGroupAsync(iCourseId, sGroupName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern. The Integer result reaches the handler only through the typed event
        ''' arguments raised in the completion callback.
        ''' </summary>
        Public Overloads Sub SOAPAddUserGroupAsync(ByVal iCourseId As Short, ByVal sGroupName As String, ByVal userState As Object)
            If (Me.SOAPAddUserGroupOperationCompleted Is Nothing) Then
                Me.SOAPAddUserGroupOperationCompleted = AddressOf Me.OnSOAPAddUserGroupOperationCompleted
            End If
            Me.InvokeAsync("SOAPAddUserGroup", New Object() {iCourseId, sGroupName}, Me.SOAPAddUserGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPAddUserGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPAddUserGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed arguments are used because this operation returns a value.
                RaiseEvent SOAPAddUserGroupCompleted(Me, New SOAPAddUserGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The group id is an Integer here while course ids elsewhere are Short. Each parameter's
        ''' declared type sets the SOAP-encoded type sent, so it must match the server's
        ''' declaration.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPEditUserGroup", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPEditUserGroup(ByVal iUserGroupId As Integer, ByVal sGroupName As String)
            ' Sends the group id and new name in that order. A fault is thrown from this call.
            MyBase.Invoke("SOAPEditUserGroup", New Object() {iUserGroupId, sGroupName})
        End Sub
        
        Public Overloads Sub SOAPEditUserGroupAsync(ByVal iUserGroupId As Integer, ByVal sGroupName As String)
            Me.SOAPEditUserGroupAsync(iUserGroupId, sGroupName, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is returned in the event and does not go to the server.
        ''' </summary>
        Public Overloads Sub SOAPEditUserGroupAsync(ByVal iUserGroupId As Integer, ByVal sGroupName As String, ByVal userState As Object)
            If (Me.SOAPEditUserGroupOperationCompleted Is Nothing) Then
                Me.SOAPEditUserGroupOperationCompleted = AddressOf Me.OnSOAPEditUserGroupOperationCompleted
            End If
            Me.InvokeAsync("SOAPEditUserGroup", New Object() {iUserGroupId, sGroupName}, Me.SOAPEditUserGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPEditUserGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPEditUserGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Editing returns nothing, so the plain completion arguments are enough.
                RaiseEvent SOAPEditUserGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one Integer group id, using the same RPC binding and namespaces as the other
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPDelUserGroup", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPDelUserGroup(ByVal iUserGroupId As Integer)
            ' The single-element array still has to match the method's one parameter for
            ' serialization to succeed.
            MyBase.Invoke("SOAPDelUserGroup", New Object() {iUserGroupId})
        End Sub
        
        Public Overloads Sub SOAPDelUserGroupAsync(ByVal iUserGroupId As Integer)
            Me.SOAPDelUserGroupAsync(iUserGroupId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback setup and background dispatch as the other async calls.
        ''' </summary>
        Public Overloads Sub SOAPDelUserGroupAsync(ByVal iUserGroupId As Integer, ByVal userState As Object)
            If (Me.SOAPDelUserGroupOperationCompleted Is Nothing) Then
                Me.SOAPDelUserGroupOperationCompleted = AddressOf Me.OnSOAPDelUserGroupOperationCompleted
            End If
            Me.InvokeAsync("SOAPDelUserGroup", New Object() {iUserGroupId}, Me.SOAPDelUserGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPDelUserGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPDelUserGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any server fault during the delete appears only as Error on these arguments, not
                ' as a thrown exception.
                RaiseEvent SOAPDelUserGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists groups for one course and returns the server's reply as one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetUserGroups", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetUserGroups(ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            Dim results() As Object = Me.Invoke("SOAPGetUserGroups", New Object() {iCourseId})
            ' A nil result gives Nothing, as in the other String operations.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetUserGroupsAsync(ByVal iCourseId As Short)
            Me.SOAPGetUserGroupsAsync(iCourseId, Nothing)
        End Sub
        
        Public Overloads Sub SOAPGetUserGroupsAsync(ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetUserGroupsOperationCompleted Is Nothing) Then
                Me.SOAPGetUserGroupsOperationCompleted = AddressOf Me.OnSOAPGetUserGroupsOperationCompleted
            End If
            ' Completion arrives on the captured context through the shared callback.
            Me.InvokeAsync("SOAPGetUserGroups", New Object() {iCourseId}, Me.SOAPGetUserGroupsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetUserGroupsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetUserGroupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SOAPGetUserGroupsCompleted(Me, New SOAPGetUserGroupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes five values, including three Short values. Swapping iCourseId and iRoleId still
        ''' compiles because both are Short, but the server would then read each value in the
        ''' other's position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetGroupMembers", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetGroupMembers(ByVal iCourseId As Short, ByVal iUserGroupId As Integer, ByVal iRoleId As Short, ByVal sEnterpriseName As String, ByVal iMembersOnly As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The array order fixes the wire order: iCourseId, iUserGroupId, iRoleId,
            ' sEnterpriseName, iMembersOnly.
            Dim results() As Object = Me.Invoke("SOAPGetGroupMembers", New Object() {iCourseId, iUserGroupId, iRoleId, sEnterpriseName, iMembersOnly})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetGroupMembersAsync(ByVal iCourseId As Short, ByVal iUserGroupId As Integer, ByVal iRoleId As Short, ByVal sEnterpriseName As String, ByVal iMembersOnly As Short)
            Me.SOAPGetGroupMembersAsync(iCourseId, iUserGroupId, iRoleId, sEnterpriseName, iMembersOnly, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async overload sends the same five values in the same order. The sixth argument is
        ''' only local state.
        ''' </summary>
        Public Overloads Sub SOAPGetGroupMembersAsync(ByVal iCourseId As Short, ByVal iUserGroupId As Integer, ByVal iRoleId As Short, ByVal sEnterpriseName As String, ByVal iMembersOnly As Short, ByVal userState As Object)
            If (Me.SOAPGetGroupMembersOperationCompleted Is Nothing) Then
                Me.SOAPGetGroupMembersOperationCompleted = AddressOf Me.OnSOAPGetGroupMembersOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetGroupMembers", New Object() {iCourseId, iUserGroupId, iRoleId, sEnterpriseName, iMembersOnly}, Me.SOAPGetGroupMembersOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetGroupMembersOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetGroupMembersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed arguments carry the String result back to the handler.
                RaiseEvent SOAPGetGroupMembersCompleted(Me, New SOAPGetGroupMembersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' iUserId is declared String, so it is sent as a text element, and nothing here checks its
        ''' content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPAddUsersToGroup", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPAddUsersToGroup(ByVal iUserGroupId As Integer, ByVal iUserId As String)
            ' Returns nothing, so success shows only as the absence of an exception.
            MyBase.Invoke("SOAPAddUsersToGroup", New Object() {iUserGroupId, iUserId})
        End Sub
        
        Public Overloads Sub SOAPAddUsersToGroupAsync(ByVal iUserGroupId As Integer, ByVal iUserId As String)
            Me.SOAPAddUsersToGroupAsync(iUserGroupId, iUserId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern as adding a group, keyed by this operation's own callback field.
        ''' </summary>
        Public Overloads Sub SOAPAddUsersToGroupAsync(ByVal iUserGroupId As Integer, ByVal iUserId As String, ByVal userState As Object)
            If (Me.SOAPAddUsersToGroupOperationCompleted Is Nothing) Then
                Me.SOAPAddUsersToGroupOperationCompleted = AddressOf Me.OnSOAPAddUsersToGroupOperationCompleted
            End If
            Me.InvokeAsync("SOAPAddUsersToGroup", New Object() {iUserGroupId, iUserId}, Me.SOAPAddUsersToGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPAddUsersToGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPAddUsersToGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only the error, cancel flag and state are reported for this membership change.
                RaiseEvent SOAPAddUsersToGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mirrors the add call: an Integer group id followed by a String user value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPRemoveUsersFromGroup", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Sub SOAPRemoveUsersFromGroup(ByVal iUserGroupId As Integer, ByVal iUserId As String)
            ' Argument order matches the add call, so the two can be swapped without changing how
            ' callers build values.
            MyBase.Invoke("SOAPRemoveUsersFromGroup", New Object() {iUserGroupId, iUserId})
        End Sub
        
        Public Overloads Sub SOAPRemoveUsersFromGroupAsync(ByVal iUserGroupId As Integer, ByVal iUserId As String)
            Me.SOAPRemoveUsersFromGroupAsync(iUserGroupId, iUserId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Own callback field, so completions of add and remove never share a handler.
        ''' </summary>
        Public Overloads Sub SOAPRemoveUsersFromGroupAsync(ByVal iUserGroupId As Integer, ByVal iUserId As String, ByVal userState As Object)
            If (Me.SOAPRemoveUsersFromGroupOperationCompleted Is Nothing) Then
                Me.SOAPRemoveUsersFromGroupOperationCompleted = AddressOf Me.OnSOAPRemoveUsersFromGroupOperationCompleted
            End If
            Me.InvokeAsync("SOAPRemoveUsersFromGroup", New Object() {iUserGroupId, iUserId}, Me.SOAPRemoveUsersFromGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPRemoveUsersFromGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPRemoveUsersFromGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with add, a failure shows up only in Error.
                RaiseEvent SOAPRemoveUsersFromGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Puts the user id before the course id, unlike most calls here, which lead with the
        ''' course id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetUserGroupsInCourse", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetUserGroupsInCourse(ByVal iUserId As Integer, ByVal iCourseId As Short) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' The Integer user id and the Short course id are sent positionally in that order.
            Dim results() As Object = Me.Invoke("SOAPGetUserGroupsInCourse", New Object() {iUserId, iCourseId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetUserGroupsInCourseAsync(ByVal iUserId As Integer, ByVal iCourseId As Short)
            Me.SOAPGetUserGroupsInCourseAsync(iUserId, iCourseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern with user then course order preserved.
        ''' </summary>
        Public Overloads Sub SOAPGetUserGroupsInCourseAsync(ByVal iUserId As Integer, ByVal iCourseId As Short, ByVal userState As Object)
            If (Me.SOAPGetUserGroupsInCourseOperationCompleted Is Nothing) Then
                Me.SOAPGetUserGroupsInCourseOperationCompleted = AddressOf Me.OnSOAPGetUserGroupsInCourseOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetUserGroupsInCourse", New Object() {iUserId, iCourseId}, Me.SOAPGetUserGroupsInCourseOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetUserGroupsInCourseOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetUserGroupsInCourseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed arguments carry the String listing to the handler.
                RaiseEvent SOAPGetUserGroupsInCourseCompleted(Me, New SOAPGetUserGroupsInCourseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes six values. The four String values, including the cancel-date bounds, are passed
        ''' through untouched, so their format is not checked here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetCampusUsers", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetCampusUsers(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Order on the wire: iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart,
            ' dCancelDateEnd.
            Dim results() As Object = Me.Invoke("SOAPGetCampusUsers", New Object() {iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SOAPGetCampusUsersAsync(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String)
            Me.SOAPGetCampusUsersAsync(iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same six values as the blocking call. userState is only returned in the event.
        ''' </summary>
        Public Overloads Sub SOAPGetCampusUsersAsync(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String, ByVal userState As Object)
            If (Me.SOAPGetCampusUsersOperationCompleted Is Nothing) Then
                Me.SOAPGetCampusUsersOperationCompleted = AddressOf Me.OnSOAPGetCampusUsersOperationCompleted
            End If
            Me.InvokeAsync("SOAPGetCampusUsers", New Object() {iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd}, Me.SOAPGetCampusUsersOperationCompleted, userState)
        End Sub
        
        Private Sub OnSOAPGetCampusUsersOperationCompleted(ByVal arg As Object)
            If (Not (Me.SOAPGetCampusUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results so the handler can read the String listing.
                RaiseEvent SOAPGetCampusUsersCompleted(Me, New SOAPGetCampusUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the first six parameters of the previous search in the same positions, then adds
        ''' start-date and expire-date bounds as four more Strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("http://tempuri.org/SelfUsersMgmt/action/SELFSOAPServer.SOAPGetCampusUsers2", RequestNamespace:="http://tempuri.org/SelfUsersMgmt/message/", ResponseNamespace:="http://tempuri.org/SelfUsersMgmt/message/")>  _
        Public Function SOAPGetCampusUsers2(ByVal iCampusId As Short, ByVal iRoleId As Short, ByVal iField As Short, ByVal sSearchUser As String, ByVal dCancelDateStart As String, ByVal dCancelDateEnd As String, ByVal dStartDateStart As String, ByVal dStartdateEnd As String, ByVal dExpireDateStart As String, ByVal dExpireDateEnd As String) As <System.Xml.Serialization.SoapElementAttribute("Result")> String
            ' Ten values go out in declaration order. Inserting or reordering one shifts every
            ' later date bound the server reads.
            Dim results() As Object = Me.Invoke("SOAPGetCampusUsers2", New Object() {iCampusId, iRoleId, iField, sSearchUser, dCancelDateStart, dCancelDateEnd, dStartDateStart, dStartdateEnd, dExpireDateStart, dExpireDateEnd})
            ' Element zero is the String result, or Nothing if the server returns nil.
            Return CType(results(0),String)
        End Function
        
    End Class
    
End Namespace
