' Declares the public events of a SOAP client proxy class whose HTTP transport and SOAP message
' handling come from SoapHttpClientProtocol. Each member is an event with its own delegate type,
' and the names cover course enrollment, teacher and secretary management, password changes,
' access and forum, chat and exam statistics, cancel dates, periods, campus users and user groups.
' Callers attach handlers before starting work so they receive the notification. In Visual Basic,
' raising an event with no handlers does nothing. Option Strict Off allows implicit narrowing
' conversions and late binding anywhere in this class.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PlataformaSelf
    
    Partial Public Class SelfUsersMgmt
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A handler must match this event's delegate signature exactly. Several handlers may
        ''' attach at once, and the multicast delegate calls them in the order they were added.
        ''' </summary>
        Public Event SOAPGetExtraInfoByUserIdCompleted As SOAPGetExtraInfoByUserIdCompletedEventHandler
        
        ''' <summary>
        ''' The ById and ById2 events use distinct delegate types, so a handler attached to one is
        ''' never called for the other. Subscribe to each variant that callers may use.
        ''' </summary>
        Public Event SOAPJoinUserToCoursesByIdCompleted As SOAPJoinUserToCoursesByIdCompletedEventHandler
        
        Public Event SOAPJoinUserToCoursesById2Completed As SOAPJoinUserToCoursesById2CompletedEventHandler
        
        ''' <summary>
        ''' The ByLogin events are likewise separate from the Id-keyed ones above, and each keeps
        ''' its own handler list.
        ''' </summary>
        Public Event SOAPJoinUserToCourseByLoginCompleted As SOAPJoinUserToCourseByLoginCompletedEventHandler
        
        Public Event SOAPJoinUserToCourseByLogin2Completed As SOAPJoinUserToCourseByLogin2CompletedEventHandler
        
        Public Event SOAPUnJoinUserFromCoursesByIdCompleted As SOAPUnJoinUserFromCoursesByIdCompletedEventHandler
        
        Public Event SOAPUnJoinUserFromCoursesByLoginCompleted As SOAPUnJoinUserFromCoursesByLoginCompletedEventHandler
        
        Public Event SOAPAddMgmtTeachCompleted As SOAPAddMgmtTeachCompletedEventHandler
        
        Public Event SOAPAddMgmtTeach2Completed As SOAPAddMgmtTeach2CompletedEventHandler
        
        Public Event SOAPDelMgmtTeachByIdCompleted As SOAPDelMgmtTeachByIdCompletedEventHandler
        
        Public Event SOAPDelMgmtTeachByLoginCompleted As SOAPDelMgmtTeachByLoginCompletedEventHandler
        
        Public Event SOAPEditMgmtTeachByIdCompleted As SOAPEditMgmtTeachByIdCompletedEventHandler
        
        Public Event SOAPEditMgmtTeachById2Completed As SOAPEditMgmtTeachById2CompletedEventHandler
        
        Public Event SOAPEditMgmtTeachByLoginCompleted As SOAPEditMgmtTeachByLoginCompletedEventHandler
        
        Public Event SOAPEditMgmtTeachByLogin2Completed As SOAPEditMgmtTeachByLogin2CompletedEventHandler
        
        ''' <summary>
        ''' Each event holds strong references to its subscribers. An object that attaches here and
        ''' never calls RemoveHandler stays reachable for as long as this proxy instance does.
        ''' </summary>
        Public Event SOAPAddSecretaryCompleted As SOAPAddSecretaryCompletedEventHandler
        
        Public Event SOAPDelSecretaryByIdCompleted As SOAPDelSecretaryByIdCompletedEventHandler
        
        Public Event SOAPDelSecretaryByLoginCompleted As SOAPDelSecretaryByLoginCompletedEventHandler
        
        Public Event SOAPUpdateSecretaryByIdCompleted As SOAPUpdateSecretaryByIdCompletedEventHandler
        
        Public Event SOAPUpdateSecretaryByLoginCompleted As SOAPUpdateSecretaryByLoginCompletedEventHandler
        
        Public Event SOAPChangeUserPWDByIdCompleted As SOAPChangeUserPWDByIdCompletedEventHandler
        
        Public Event SOAPChangeUserPWDByLoginCompleted As SOAPChangeUserPWDByLoginCompletedEventHandler
        
        Public Event SOAPGetAccessUserToCourseByIdCompleted As SOAPGetAccessUserToCourseByIdCompletedEventHandler
        
        Public Event SOAPGetAccessUserToCourseByLoginCompleted As SOAPGetAccessUserToCourseByLoginCompletedEventHandler
        
        ''' <summary>
        ''' The ById event here uses the plural Forums, while the ByLogin event below uses the
        ''' singular Forum. Code that attaches handlers must use each name exactly as declared, or
        ''' it will not compile.
        ''' </summary>
        Public Event SOAPGetNumberAccessToForumsByIdCompleted As SOAPGetNumberAccessToForumsByIdCompletedEventHandler
        
        Public Event SOAPGetNumberAccessToForumByLoginCompleted As SOAPGetNumberAccessToForumByLoginCompletedEventHandler
        
        Public Event SOAPGetPostsAndForumsUserPerCourseByIdCompleted As SOAPGetPostsAndForumsUserPerCourseByIdCompletedEventHandler
        
        Public Event SOAPGetPostsAndForumsUserPerCourseByLoginCompleted As SOAPGetPostsAndForumsUserPerCourseByLoginCompletedEventHandler
        
        Public Event SOAPGetNumberAccessToChatByIdCompleted As SOAPGetNumberAccessToChatByIdCompletedEventHandler
        
        Public Event SOAPGetNumberAccessToChatByLoginCompleted As SOAPGetNumberAccessToChatByLoginCompletedEventHandler
        
        Public Event SOAPGetAllMakedExamsForUserPerCourseByIdCompleted As SOAPGetAllMakedExamsForUserPerCourseByIdCompletedEventHandler
        
        Public Event SOAPGetAllMakedExamsForUserPerCourseByLoginCompleted As SOAPGetAllMakedExamsForUserPerCourseByLoginCompletedEventHandler
        
        ''' <summary>
        ''' Both events in this pair are declared with the GeAll prefix, so AddHandler and Handles
        ''' clauses must spell them that way.
        ''' </summary>
        Public Event SOAPGeAllNotMakedExamsForUserPerCourseByIdCompleted As SOAPGeAllNotMakedExamsForUserPerCourseByIdCompletedEventHandler
        
        Public Event SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompleted As SOAPGeAllNotMakedExamsForUserPerCourseByLoginCompletedEventHandler
        
        Public Event SOAPGetAllExamsForUserPerCourseByIdCompleted As SOAPGetAllExamsForUserPerCourseByIdCompletedEventHandler
        
        Public Event SOAPGetAllExamsForUserPerCourseByLoginCompleted As SOAPGetAllExamsForUserPerCourseByLoginCompletedEventHandler
        
        Public Event SOAPChangeCancelDateByUserIdCompleted As SOAPChangeCancelDateByUserIdCompletedEventHandler
        
        Public Event SOAPChangeCancelDateByLoginCompleted As SOAPChangeCancelDateByLoginCompletedEventHandler
        
        ''' <summary>
        ''' ClosePeriod and GetPeriod are independent events. Nothing in these declarations orders
        ''' their notifications relative to each other.
        ''' </summary>
        Public Event SOAPClosePeriodCompleted As SOAPClosePeriodCompletedEventHandler
        
        Public Event SOAPGetPeriodCompleted As SOAPGetPeriodCompletedEventHandler
        
        Public Event SOAPGetUsersConCompleted As SOAPGetUsersConCompletedEventHandler
        
        Public Event SOAPAddUserGroupCompleted As SOAPAddUserGroupCompletedEventHandler
        
        Public Event SOAPEditUserGroupCompleted As SOAPEditUserGroupCompletedEventHandler
        
        Public Event SOAPDelUserGroupCompleted As SOAPDelUserGroupCompletedEventHandler
        
        Public Event SOAPGetUserGroupsCompleted As SOAPGetUserGroupsCompletedEventHandler
        
        Public Event SOAPGetGroupMembersCompleted As SOAPGetGroupMembersCompletedEventHandler
        
        Public Event SOAPAddUsersToGroupCompleted As SOAPAddUsersToGroupCompletedEventHandler
        
        Public Event SOAPRemoveUsersFromGroupCompleted As SOAPRemoveUsersFromGroupCompletedEventHandler
        
        Public Event SOAPGetUserGroupsInCourseCompleted As SOAPGetUserGroupsInCourseCompletedEventHandler
        
        ''' <summary>
        ''' A field of this class type declared WithEvents can bind handlers to this event and every
        ''' other one here through Handles clauses. Those handlers attach when the field is assigned
        ''' and detach when it is reassigned or set to Nothing.
        ''' </summary>
        Public Event SOAPGetCampusUsersCompleted As SOAPGetCampusUsersCompletedEventHandler
        
    End Class
    
End Namespace
