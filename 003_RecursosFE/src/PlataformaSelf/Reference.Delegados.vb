' Declares the completion callbacks for asynchronous SOAP operations in the PlataformaSelf
' namespace: one delegate type per operation, each taking the sender and an event-argument object.
' Operations that return nothing use the stock AsyncCompletedEventArgs, which carries only Error,
' Cancelled and UserState. Operations with a return value use their own subclass; each subclass
' declared here stores the raw results array and exposes element 0 through a typed Result
' property. In those subclasses the Result getter calls RaiseExceptionIfNecessary first, so a
' handler should check e.Error and e.Cancelled before reading Result, or it gets an exception
' instead of a value. Their constructors are Friend, so only this assembly creates them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    ''' <summary>
    ''' Handler type for SOAPAddSupervisor completion; the argument class just below exposes an
    ''' Integer Result, which is only readable when e.Error is Nothing and e.Cancelled is False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddSupervisorCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddSupervisorCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPAddSupervisorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the operation, held as an Object array; Result reads only element 0
        ''' and ignores any further elements.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope: code outside this assembly can receive these arguments in a handler but
        ''' cannot construct them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState; they back the Error,
            ' Cancelled and UserState properties and decide what RaiseExceptionIfNecessary does.
            MyBase.New(exception, cancelled, userState)
            ' Keeps a reference to the passed array rather than copying its elements.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws TargetInvocationException with Error as its inner exception when the call
                ' failed, otherwise InvalidOperationException when it was cancelled, so no value
                ' from an unsuccessful call ever reaches the caller.
                Me.RaiseExceptionIfNecessary
                ' CType on an Object performs a runtime conversion: a boxed 7 or the string "7"
                ' both give 7, Nothing gives 0, and non-numeric text throws InvalidCastException;
                ' a Nothing or empty results array fails at the index before any conversion.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' SOAPAddStudent completion handler; although the 2 and 3 variants below have the same shape,
    ''' each is a distinct delegate type, so variables of one type cannot be assigned to another,
    ''' though AddressOf can bind one method to each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddStudentCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddStudentCompletedEventArgs)
    
    ''' <summary>
    ''' Pairs with SOAPAddStudent2CompletedEventArgs; a handler must use this type, not the
    ''' unnumbered one, to match the numbered operation's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddStudent2CompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddStudent2CompletedEventArgs)
    
    ''' <summary>
    ''' Third numbered variant, bound to its own argument class in the same way as the two above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddStudent3CompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddStudent3CompletedEventArgs)
    
    ''' <summary>
    ''' Completion handler for SOAPAddMgmtTeach, receiving that operation's dedicated argument
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddMgmtTeachCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddMgmtTeachCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered variant of the handler above, with its own argument class; the two are not
    ''' interchangeable as types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddMgmtTeach2CompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddMgmtTeach2CompletedEventArgs)
    
    ''' <summary>
    ''' First handler in this namespace whose e is the plain AsyncCompletedEventArgs: the operation
    ''' returns no value, so success is known only from e.Error being Nothing and e.Cancelled being
    ''' False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddSecretaryCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' No result is carried; nothing here rethrows a failure for the handler, so an unchecked
    ''' e.Error is silently lost.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddUsersToGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Unlike SOAPAddUsersToGroup above, this operation has its own argument class and therefore
    ''' delivers a result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPAddUserGroupCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPAddUserGroupCompletedEventArgs)
    
    ''' <summary>
    ''' Value-less completion; the userState given when the call started returns as e.UserState,
    ''' which lets one handler tell several pending calls apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPCancelDropOutUserCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed variant of a value-less operation; its user-id counterpart follows with an
    ''' identical signature but a separate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPChangeCancelDateByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' User-id keyed counterpart of the handler above; a failure is visible only through e.Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPChangeCancelDateByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Password change by id reports no value, so the handler sees only whether it failed or was
    ''' cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPChangeUserPWDByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Same value-less contract as the id-based password handler above, keyed by login instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPChangeUserPWDByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' SOAPClosePeriod returns data, so its handler receives a dedicated argument class rather than
    ''' the stock one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPClosePeriodCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPClosePeriodCompletedEventArgs)
    
    ''' <summary>
    ''' Date-range variant of SOAPClosePeriod with its own argument class and handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPClosePeriodByDatesCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPClosePeriodByDatesCompletedEventArgs)
    
    ''' <summary>
    ''' Each SOAPDel handler from here down to SOAPDelUserGroup uses the stock arguments, so a
    ''' deletion reports only success, failure or cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelMgmtTeachByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed deletion; e.Error carries any service failure because there is no Result to
    ''' throw it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelMgmtTeachByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed deletion with no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelSecretaryByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed deletion with no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelSecretaryByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Student deletion by user id; only Error, Cancelled and UserState are available to the
    ''' handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelStudentByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Student deletion by login, same value-less contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelStudentByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Supervisor deletion by id, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelSupervisorByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Supervisor deletion by login, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelSupervisorByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Group deletion; its add counterpart returns a value but this one does not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDelUserGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Value-less completion; reading e.Error is the only way to learn the operation failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPDropOutUserCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Each SOAPEdit handler from here down to SOAPEditUserGroup uses the stock arguments, so an
    ''' edit reports completion but no data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditMgmtTeachByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered id-based edit; separate delegate type from the unnumbered one despite the identical
    ''' signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditMgmtTeachById2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed edit with no result value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditMgmtTeachByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered login-keyed edit, paired with its own operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditMgmtTeachByLogin2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Student edit by user id; no result, check e.Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Second numbered student edit by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByUserId2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Third numbered student edit by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByUserId3CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Student edit by login, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Second numbered student edit by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByLogin2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Third numbered student edit by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditStudentByLogin3CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Supervisor edit by id, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditSupervisorByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Supervisor edit by login, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditSupervisorByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Group edit; the service returns nothing for the handler to read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPEditUserGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' From here the SOAPGet handlers take dedicated argument classes, since each query returns
    ''' data the handler reads after checking Error and Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAccessUserToCourseByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAccessUserToCourseByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed twin of the id query above, with a separate argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAccessUserToCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAccessUserToCourseByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetAllCampus results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAllCampusCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAllCampusCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetCampusCourses results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetCampusCoursesCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetCampusCoursesCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetCampusUsers results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetCampusUsersCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetCampusUsersCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered variant with its own argument class, distinct from the unnumbered users handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetCampusUsers2CompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetCampusUsers2CompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed query handler; its login twin follows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetExtraInfoByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetExtraInfoByUserIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed query handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetExtraInfoByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetExtraInfoByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetGroupMembers results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetGroupMembersCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetGroupMembersCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed count query; each count query here has its own argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetNumberAccessToChatByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetNumberAccessToChatByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed counterpart of the chat count query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetNumberAccessToChatByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetNumberAccessToChatByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed forum count query; note the login twin below uses the singular Forum in its name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetNumberAccessToForumsByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetNumberAccessToForumsByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed forum count query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetNumberAccessToForumByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetNumberAccessToForumByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetPeriod results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetPeriodCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetPeriodCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed per-course query handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetPostsAndForumsUserPerCourseByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetPostsAndForumsUserPerCourseByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed per-course query handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed course list query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesByUserIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed course list query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed variant returning dates, with its own argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesDatesByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesDatesByUserIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed dates variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesDatesByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesDatesByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed Exp variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesExpByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesExpByUserIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed Exp variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetStudentCoursesExpByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetStudentCoursesExpByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetUsersCon results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUsersConCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUsersConCompletedEventArgs)
    
    ''' <summary>
    ''' User lookup by email; the login and user-id lookups below have their own handler types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserByEmailCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserByEmailCompletedEventArgs)
    
    ''' <summary>
    ''' User lookup by login.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' User lookup by user id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserByUserIdCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SOAPGetUserGroups results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserGroupsCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserGroupsCompletedEventArgs)
    
    ''' <summary>
    ''' Course-scoped variant of the group query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserGroupsInCourseCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserGroupsInCourseCompletedEventArgs)
    
    ''' <summary>
    ''' Its argument class is defined below and exposes Result as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetGroupsByCampusIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetGroupsByCampusIdCompletedEventArgs)
    
    ''' <summary>
    ''' Its argument class is defined below and exposes Result as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetCoursesByGroupIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetCoursesByGroupIdCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed exam query; the names spell Ge, not Get, and a handler must use them as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGeAllNotMakedExamsForUserPerCourseByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGeAllNotMakedExamsForUserPerCourseByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed twin of the exam query above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed query over all exams.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAllExamsForUserPerCourseByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAllExamsForUserPerCourseByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed query over all exams.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAllExamsForUserPerCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAllExamsForUserPerCourseByLoginCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed query over completed exams.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAllMakedExamsForUserPerCourseByIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAllMakedExamsForUserPerCourseByIdCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed query over completed exams.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetAllMakedExamsForUserPerCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetAllMakedExamsForUserPerCourseByLoginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPGetGroupsByCampusIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the operation's raw results; Result returns only element 0, as a String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor: passes exception, cancelled and userState to the base class and
        ''' keeps the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before any value is read, so a handler never
                ' sees a String from a failed call.
                Me.RaiseExceptionIfNecessary
                ' CType to String on an Object: Nothing stays Nothing, so a handler must allow for
                ' a missing value, and a boxed number becomes its text, e.g. 42 gives "42".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPGetCoursesByGroupIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the campus-group arguments above: the service's raw results array, read
        ''' only at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only this assembly creates these arguments; handlers receive them ready-made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException for a failed call or InvalidOperationException
                ' for a cancelled one.
                Me.RaiseExceptionIfNecessary
                ' The String conversion yields Nothing when element 0 is Nothing, so callers
                ' should test for Nothing before using the text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPStatisticsDataStudentbyCourseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SOAPStatisticsDataStudentbyCourse; its handler type is declared further
        ''' down.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction path as the other argument classes: base state first, then the results
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guards Result so failed or cancelled statistics calls surface as exceptions
                ' rather than values.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as a String, converting through CType, so a non-string value
                ' comes back as its text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPIsStudentInCourseJoinedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SOAPIsStudentInCourseJoined; Result turns element 0 into an Integer.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Builds the arguments from the raw results plus the error, cancellation flag and user
        ''' state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Reading Result after a failure throws instead of returning 0, so a 0 from this
                ' property always comes from a completed call.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element still converts to 0, so within a completed call a 0 does not
                ' tell an explicit zero apart from a missing value.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SOAPIsStudentInUserGroupJoinedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results for SOAPIsStudentInUserGroupJoined, read only at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, like every argument class in this namespace.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Failure or cancellation is thrown here, before the Integer conversion is
                ' attempted.
                Me.RaiseExceptionIfNecessary
                ' Conversion follows the same rules as the course check above: numeric text
                ' parses, Nothing gives 0, other text throws InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Declared after its argument class; order does not matter, since types in a namespace can be
    ''' referenced before their declarations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPIsStudentInCourseJoinedCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPIsStudentInCourseJoinedCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for the user-group check, typed to the Integer-result arguments above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPIsStudentInUserGroupJoinedCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPIsStudentInUserGroupJoinedCompletedEventArgs)
    
    ''' <summary>
    ''' Its argument class carries the logged-on check's result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPIsUserLoggedOnCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPIsUserLoggedOnCompletedEventArgs)
    
    ''' <summary>
    ''' Course joins by id report no value; only e.Error shows whether the join failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCoursesByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed join, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered id-based join; a separate type from the unnumbered one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCoursesById2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Numbered login-based join, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCourseByLogin2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Logout reports only completion, failure or cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPLogOutUserCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Counterpart of SOAPAddUsersToGroup; like it, no result value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPRemoveUsersFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Exempt flag set with no value returned; the next handler clears it under the same contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPSetUserExemptCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Value-less, like its set counterpart above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPSetUserNoExemptCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Typed to the String-result statistics arguments declared earlier in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPStatisticsDataStudentbyCourseCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPStatisticsDataStudentbyCourseCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed unjoin, value-less; any failure is only in e.Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUnJoinUserFromCoursesByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed unjoin, value-less.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUnJoinUserFromCoursesByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Id-keyed update with no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUpdateSecretaryByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Login-keyed update with no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUpdateSecretaryByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Last handler here; its argument class carries the validation result, read through Result
    ''' once Error and Cancelled are clear.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPValidateUserCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPValidateUserCompletedEventArgs)
    
End Namespace
