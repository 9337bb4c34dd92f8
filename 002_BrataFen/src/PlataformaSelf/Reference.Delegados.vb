Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace PlataformaSelf
    
    ' The delegates of the generated proxy that the other files of this folder lack; the same
    ' declarations stand in 003_RecursosFE/src/PlataformaSelf/Reference.Delegados.vb.
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPValidateUserCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPValidateUserCompletedEventArgs)
    
    ''' <summary>
    ''' Logging out hands no result to the handler, so e is the plain AsyncCompletedEventArgs, which
    ''' carries only Error, Cancelled and UserState; a handler should check Error before treating
    ''' the logout as done.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPLogOutUserCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Unlike the logout handler, this one receives its own SOAPIsUserLoggedOnCompletedEventArgs
    ''' type, so any handler attached must accept that type; changing it here breaks every
    ''' subscriber that names it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPIsUserLoggedOnCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPIsUserLoggedOnCompletedEventArgs)
    
    ''' <summary>
    ''' The join, unjoin and secretary-update handlers from here down to the UpdateSecretaryByLogin
    ''' one all share AsyncCompletedEventArgs, so their completion says only whether the call failed
    ''' or was cancelled, and UserState is what tells apart calls started concurrently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCoursesByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' The "2" variant has its own delegate even though its signature matches the one above; an
    ''' instance of one delegate type cannot be used where the other is expected, though the same
    ''' method can be attached to both events with AddressOf.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCoursesById2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCourseByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPJoinUserToCourseByLogin2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUnJoinUserFromCoursesByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUnJoinUserFromCoursesByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUpdateSecretaryByIdCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPUpdateSecretaryByLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' From here on, lookup handlers receive dedicated argument types, except the group-removal
    ''' handler below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUsersConCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUsersConCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserGroupsCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserGroupsCompletedEventArgs)
    
    ''' <summary>
    ''' Removing users from a group reports only success, failure or cancellation, so no lookup data
    ''' comes back through e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPRemoveUsersFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserGroupsInCourseCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserGroupsInCourseCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserByEmailCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserByEmailCompletedEventArgs)
    
    ''' <summary>
    ''' Lookups by id and by email use separate argument types, so one handler method can serve both
    ''' events only if its e parameter is declared as a broader type such as Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SOAPGetUserByUserIdCompletedEventHandler(ByVal sender As Object, ByVal e As SOAPGetUserByUserIdCompletedEventArgs)
    
End Namespace
