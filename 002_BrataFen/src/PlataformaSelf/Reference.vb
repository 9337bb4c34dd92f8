' Configures a client for a SOAP binding: the class inherits SoapHttpClientProtocol, so the base
' class serializes requests, sends them to Url and reads the replies. It also keeps the endpoint
' and the UseDefaultCredentials choice in step. The constructor loads the endpoint from
' application settings and switches default credentials on when that endpoint is a local
' file-system service. The shadowed Url and UseDefaultCredentials properties share the
' useDefaultCredentialsSetExplicitly flag, so a later move to a non-local endpoint undoes that
' automatic choice but never undoes one the caller made. Per-operation SendOrPostCallback fields
' and completion events sit beside this logic, and Option Strict Off lets the file rely on late
' binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SELFSOAPServerSoapBinding", [Namespace]:="http://tempuri.org/SelfUsersMgmt/wsdl/")>  _
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One SendOrPostCallback field is declared per remote operation named in its identifier.
        ''' SendOrPostCallback takes a single Object state argument, the shape that
        ''' SynchronizationContext.Post expects, so a field like this can carry a completion notice
        ''' back to the context that started a call. Each field is Nothing until something assigns
        ''' it.
        ''' </summary>
        Private SOAPValidateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPLogOutUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPIsUserLoggedOnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddStudentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddStudent2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddStudent3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelStudentByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelStudentByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByLogin2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByLogin3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByUserId2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditStudentByUserId3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAllCampusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetCampusCoursesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesExpByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesExpByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesDatesByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesDatesByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetStudentCoursesByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetExtraInfoByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetExtraInfoByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPJoinUserToCoursesByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPJoinUserToCoursesById2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPJoinUserToCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPJoinUserToCourseByLogin2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPUnJoinUserFromCoursesByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPUnJoinUserFromCoursesByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddMgmtTeachOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddMgmtTeach2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelMgmtTeachByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelMgmtTeachByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditMgmtTeachByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditMgmtTeachById2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditMgmtTeachByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditMgmtTeachByLogin2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddSecretaryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelSecretaryByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelSecretaryByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPUpdateSecretaryByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPUpdateSecretaryByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPChangeUserPWDByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPChangeUserPWDByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAccessUserToCourseByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAccessUserToCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetNumberAccessToForumsByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetNumberAccessToForumByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetPostsAndForumsUserPerCourseByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetPostsAndForumsUserPerCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetNumberAccessToChatByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetNumberAccessToChatByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAllMakedExamsForUserPerCourseByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAllMakedExamsForUserPerCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGeAllNotMakedExamsForUserPerCourseByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGeAllNotMakedExamsForUserPerCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAllExamsForUserPerCourseByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetAllExamsForUserPerCourseByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPChangeCancelDateByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPChangeCancelDateByLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPClosePeriodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetPeriodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetUsersConOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddUserGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPEditUserGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPDelUserGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetUserGroupsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetGroupMembersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPAddUsersToGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPRemoveUsersFromGroupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetUserGroupsInCourseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetCampusUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetCampusUsers2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetUserByEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetUserByUserIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SOAPGetGroupsByCampusIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Last field of the per-operation series. A new operation added to the binding follows the
        ''' same pattern: a field here plus a matching completion event below.
        ''' </summary>
        Private SOAPGetCoursesByGroupIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials count as the caller's choice. It is False only when the
        ''' constructor turned default credentials on for a local endpoint, which is the one case
        ''' the Url setter is allowed to reverse. Its initial Boolean default of False matters
        ''' during the first Url assignment in the constructor.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run first, because both Url and UseDefaultCredentials
            ' store their values in the base class.
            MyBase.New
            ' Goes through the shadowed Url setter below, not straight to the base. The flag is
            ' still False at this point, so that setter's credential rule is already live for this
            ' first assignment. Changing the endpoint means changing the application setting, not
            ' this line.
            Me.Url = My.MySettings.Default.BrataFen_com_e_telrivel_www_SelfUsersMgmt
            ' Uses the base class's own test for whether the endpoint is reached as a local
            ' file-system service rather than over the network.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the flag to True as a side
                ' effect.
                Me.UseDefaultCredentials = true
                ' Must come after the line above: it resets the flag that the property setter just
                ' set to True. The automatic choice is then recorded as not explicit, so the Url
                ' setter may later reverse it. Swapping the two lines would leave the flag True
                ' and keep default credentials on after a switch to a remote endpoint.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, UseDefaultCredentials keeps the base default. Marking
                ' it explicit means later Url changes never alter credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property rather than overriding it. Code that holds this object
        ''' through a variable typed as the base protocol class sets the base Url directly and skips
        ''' the credential rule below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current endpoint is local, the caller never
                ' chose credentials, and the new endpoint is not local. For example, after
                ' construction with a local endpoint (credentials on, flag False), setting a
                ' network URL clears default credentials. If the caller had set
                ' UseDefaultCredentials = True in between, the flag is True and the credentials
                ' stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written to the base property so the flag stays False. Going through the
                    ' shadowed setter would mark this automatic reset as the caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the check, because the check compares the old endpoint held
                ' in MyBase.Url with the incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment made through this class records the choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value goes straight to the base class, which is the value the protocol
                ' actually uses when it sends requests.
                MyBase.UseDefaultCredentials = value
                ' Setting the flag here, even when the value equals the current one, stops the Url
                ' setter from changing credentials afterwards. The constructor relies on this too:
                ' it clears the flag again right after its own assignment.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event SOAPValidateUserCompleted As SOAPValidateUserCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPLogOutUserCompleted As SOAPLogOutUserCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPIsUserLoggedOnCompleted As SOAPIsUserLoggedOnCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPAddStudentCompleted As SOAPAddStudentCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPAddStudent2Completed As SOAPAddStudent2CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPAddStudent3Completed As SOAPAddStudent3CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPDelStudentByLoginCompleted As SOAPDelStudentByLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPDelStudentByUserIdCompleted As SOAPDelStudentByUserIdCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByLoginCompleted As SOAPEditStudentByLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByLogin2Completed As SOAPEditStudentByLogin2CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByLogin3Completed As SOAPEditStudentByLogin3CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByUserIdCompleted As SOAPEditStudentByUserIdCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByUserId2Completed As SOAPEditStudentByUserId2CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPEditStudentByUserId3Completed As SOAPEditStudentByUserId3CompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetAllCampusCompleted As SOAPGetAllCampusCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetCampusCoursesCompleted As SOAPGetCampusCoursesCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesExpByLoginCompleted As SOAPGetStudentCoursesExpByLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesExpByUserIdCompleted As SOAPGetStudentCoursesExpByUserIdCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesDatesByLoginCompleted As SOAPGetStudentCoursesDatesByLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesDatesByUserIdCompleted As SOAPGetStudentCoursesDatesByUserIdCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesByLoginCompleted As SOAPGetStudentCoursesByLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetStudentCoursesByUserIdCompleted As SOAPGetStudentCoursesByUserIdCompletedEventHandler
        
        '''<remarks/>
        Public Event SOAPGetExtraInfoByLoginCompleted As SOAPGetExtraInfoByLoginCompletedEventHandler
        
    End Class
    
End Namespace
