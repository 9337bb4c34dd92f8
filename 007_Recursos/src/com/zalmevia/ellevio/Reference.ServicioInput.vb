' Calls a remote SOAP service that offers three operations: LogControlAcceso and Login, which each
' send one XML string and get back an object, and Logout, which sends nothing and returns nothing.
' Each operation has a blocking method that calls Invoke and casts the first result. Each also has
' two async overloads that start the call through InvokeAsync with a completion callback kept per
' operation. When the call finishes, the matching event is raised with the results, error,
' cancellation flag and caller state. The endpoint URL is read from application settings when the
' object is constructed.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.zalmevia.ellevio
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="InputBinding", [Namespace]:="com:zalmevia:ellevio")>  _
    Partial Public Class Input
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call of LogControlAcceso and reused for every later one, so
        ''' each operation holds at most one callback delegate.
        ''' </summary>
        Private LogControlAccesoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from settings at construction; assigning Url afterwards sends all
            ' later calls to the new address.
            Me.Url = Global.Recursos.My.MySettings.Default.Recursos_com_zalmevia_ellevio_Input
        End Sub
        
        Public Event LogControlAccesoCompleted As LogControlAccesoCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event LogoutCompleted As LogoutCompletedEventHandler
        
        ''' <summary>
        ''' Sets the SOAPAction value and namespaces for the request, with encoded SOAP and bare
        ''' parameters. The name passed to Invoke must equal this method's name, because the base
        ''' class finds these settings by that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:LogControlAccesofromConsumer", RequestNamespace:="com:zalmevia:ellevio", ResponseNamespace:="com:zalmevia:ellevio", Use:=System.Web.Services.Description.SoapBindingUse.Encoded, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function LogControlAcceso(ByVal LogInXML As String) As LogControlAccesoReturn
            Dim results() As Object = Me.Invoke("LogControlAcceso", New Object() {LogInXML})
            ' Element 0 of the results array holds the reply. A reply that deserialises to Nothing
            ' comes back as Nothing, not as an error.
            Return CType(results(0),LogControlAccesoReturn)
        End Function
        
        Public Overloads Sub LogControlAccesoAsync(ByVal LogInXML As String)
            ' Passes Nothing as userState, so the completed event gets no caller object to tell
            ' this call apart from other calls.
            Me.LogControlAccesoAsync(LogInXML, Nothing)
        End Sub
        
        Public Overloads Sub LogControlAccesoAsync(ByVal LogInXML As String, ByVal userState As Object)
            If (Me.LogControlAccesoOperationCompleted Is Nothing) Then
                ' The delegate is built once here rather than per call.
                Me.LogControlAccesoOperationCompleted = AddressOf Me.OnLogControlAccesoOperationCompleted
            End If
            Me.InvokeAsync("LogControlAcceso", New Object() {LogInXML}, Me.LogControlAccesoOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogControlAccesoOperationCompleted(ByVal arg As Object)
            ' LogControlAccesoCompletedEvent is the event's backing delegate. It is Nothing while
            ' no handler is attached, and then the completion is dropped.
            If (Not (Me.LogControlAccesoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error, cancellation flag and userState are passed to subscribers unchanged,
                ' so handlers must check Error and Cancelled before they use the results.
                RaiseEvent LogControlAccesoCompleted(Me, New LogControlAccesoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:LogINfromConsumer", RequestNamespace:="com:zalmevia:ellevio", ResponseNamespace:="com:zalmevia:ellevio", Use:=System.Web.Services.Description.SoapBindingUse.Encoded, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Login(ByVal LogInXML As String) As LoginReturn
            Dim results() As Object = Me.Invoke("Login", New Object() {LogInXML})
            Return CType(results(0),LoginReturn)
        End Function
        
        Public Overloads Sub LoginAsync(ByVal LogInXML As String)
            Me.LoginAsync(LogInXML, Nothing)
        End Sub
        
        Public Overloads Sub LoginAsync(ByVal LogInXML As String, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                ' Same lazy set-up as for LogControlAcceso, using a separate callback field for
                ' Login.
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync("Login", New Object() {LogInXML}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' With no LoginCompleted subscriber, the outcome of the async call, including any
            ' error, is ignored.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:LogOutfromConsumer", RequestNamespace:="com:zalmevia:ellevio", ResponseNamespace:="com:zalmevia:ellevio", Use:=System.Web.Services.Description.SoapBindingUse.Encoded, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub Logout()
            ' New Object(-1) {} is an empty array, because Logout takes no arguments. Whatever
            ' Invoke returns is discarded.
            Me.Invoke("Logout", New Object(-1) {})
        End Sub
        
        Public Overloads Sub LogoutAsync()
            Me.LogoutAsync(Nothing)
        End Sub
        
        Public Overloads Sub LogoutAsync(ByVal userState As Object)
            If (Me.LogoutOperationCompleted Is Nothing) Then
                ' Creates the Logout callback on first use, as for the other two operations.
                Me.LogoutOperationCompleted = AddressOf Me.OnLogoutOperationCompleted
            End If
            Me.InvokeAsync("Logout", New Object(-1) {}, Me.LogoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses the plain AsyncCompletedEventArgs because Logout has no result to carry.
                RaiseEvent LogoutCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only forwards to the base class. To cancel a call, pass the same userState object that
        ''' was given to the Async overload that started it.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Handler type for LogControlAccesoCompleted, called with the client as sender.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")>  _
    Public Delegate Sub LogControlAccesoCompletedEventHandler(ByVal sender As Object, ByVal e As LogControlAccesoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for LoginCompleted, called with the client as sender.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for LogoutCompleted. Its event args carry only error, cancellation and
    ''' userState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")>  _
    Public Delegate Sub LogoutCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Reply of LogControlAcceso (encoded SOAP type); nothing reads its content.
    ''' </summary>
    <System.Xml.Serialization.SoapTypeAttribute([Namespace]:="com:zalmevia:ellevio")>  _
    Public Class LogControlAccesoReturn
    End Class
    
    ''' <summary>
    ''' Reply of Login (encoded SOAP type); nothing reads its content.
    ''' </summary>
    <System.Xml.Serialization.SoapTypeAttribute([Namespace]:="com:zalmevia:ellevio")>  _
    Public Class LoginReturn
    End Class
End Namespace
