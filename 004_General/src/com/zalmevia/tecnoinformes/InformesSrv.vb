Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.zalmevia.tecnoinformes
    
    ''' <summary>
    ''' This is the client proxy for the report service's SOAP binding. Each operation has a
    ''' blocking call, two Async overloads and a private completion callback. The binding name,
    ''' actions and namespaces in these attributes must match the service description or the server
    ''' will not match the messages. DebuggerStepThrough makes the debugger step over these members,
    ''' though breakpoints set inside them are still hit.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="InformesSrvSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class InformesSrv
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one callback delegate. It is created on the first Async call and
        ''' reused by every later call of that operation, and overlapping calls are told apart only
        ''' by userState.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing until the userState overload of InsertarInformePersonalizadoAsync first
        ''' runs. The shorter overload also reaches that code, because it forwards to the userState
        ''' overload.
        ''' </summary>
        Private InsertarInformePersonalizadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Only the userState overload of InsertarInformePersonalizadoSimpleAsync reads or writes
        ''' this field. The blocking InsertarInformePersonalizadoSimple call never uses it.
        ''' </summary>
        Private InsertarInformePersonalizadoSimpleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set the first time InsertarTipoDatoAsync runs, then handed to InvokeAsync on every later
        ''' asynchronous InsertarTipoDato call.
        ''' </summary>
        Private InsertarTipoDatoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnModificarInformePersonalizadoOperationCompleted once set. No code in this
        ''' class clears it, so it keeps that value for the life of the proxy.
        ''' </summary>
        Private ModificarInformePersonalizadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each proxy instance has its own callback fields, so two InformesSrv objects never share
        ''' callbacks or see each other's pending ObtenerInforme calls.
        ''' </summary>
        Private ObtenerInformeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EliminarInformeAsync. It is Nothing on a new proxy and set on the first
        ''' asynchronous delete.
        ''' </summary>
        Private EliminarInformeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerInformesAsync. It is kept apart from the callback for the published
        ''' variant below, so completions of the two operations never reach each other's event.
        ''' </summary>
        Private ObtenerInformesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Only ObtenerInformesPublicadosAsync sets this field. ObtenerInformesAsync uses its own
        ''' field, even though both operations take the same arguments.
        ''' </summary>
        Private ObtenerInformesPublicadosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerInformesSinBinariosAsync, created lazily like the others.
        ''' </summary>
        Private ObtenerInformesSinBinariosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for the published variant of ObtenerInformesSinBinarios. It is set
        ''' independently of the field above.
        ''' </summary>
        Private ObtenerInformesSinBinariosPublicadosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerInformesTodoAsync. It is assigned on its first call and reused
        ''' afterwards.
        ''' </summary>
        Private ObtenerInformesTodoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ComprobarActualizacionesInformesAsync. The published update check below
        ''' keeps a separate field, so the two events stay distinct.
        ''' </summary>
        Private ComprobarActualizacionesInformesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ComprobarActualizacionesInformesPublicadosAsync, set on its first use.
        ''' </summary>
        Private ComprobarActualizacionesInformesPublicadosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerConsultasEmailPorIdOrigenImpresionAsync, set on its first use.
        ''' </summary>
        Private ObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerOrigenesImpresionAsync, created on demand.
        ''' </summary>
        Private ObtenerOrigenesImpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ObtenerFiltrosOrigenesImpresionAsync, the last of the per-operation
        ''' callback fields.
        ''' </summary>
        Private ObtenerFiltrosOrigenesImpresionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This becomes True once the credential choice must not change with Url. The constructor
        ''' sets it for a non-local endpoint, and every assignment to UseDefaultCredentials through
        ''' this class sets it too.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Runs the endpoint and credential setup once per instance. After that, callers can change
        ''' Url and UseDefaultCredentials through the shadowing properties below, and those setters
        ''' keep useDefaultCredentialsSetExplicitly up to date.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings. A relative or malformed value there
            ' makes the Uri check below throw, so construction fails.
            Me.Url = Global.General.My.MySettings.Default.General_com_zalmevia_tecnoinformes_InformesSrv
            ' The test reads back the value just stored through the Url getter. For example, a
            ' settings value with host localhost and port 8080 takes the first branch. Port 80, or
            ' any other host, takes the second branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Only a local endpoint starts with the current Windows credentials sent by
                ' default.
                Me.UseDefaultCredentials = true
                ' This must follow the assignment above. Setting UseDefaultCredentials through
                ' this class marks the choice as explicit, and this line clears that mark. A later
                ' move to a non-local Url can then still switch default credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a remote endpoint the Url setter never touches credentials, so pointing
                ' this proxy at a local URL later does not enable default credentials.
                ' UseDefaultCredentials keeps the base value False unless a caller sets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This uses Shadows, not Overrides. Code holding this object as SoapHttpClientProtocol
        ''' sets the base Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' No copy of the endpoint is kept in this class. The base class holds the only
                ' value, so reads through either type return the same string.
                Return MyBase.Url
            End Get
            Set
                ' This reads MyBase.Url before the assignment below, so it compares the old
                ' endpoint with the new one. Default credentials are dropped only when leaving a
                ' local endpoint for a non-local one while no caller has set them. Moving the
                ' other way never turns them on. AndAlso short-circuits, so the new value is
                ' parsed only when the first two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase, not Me.UseDefaultCredentials, so
                    ' useDefaultCredentialsSetExplicitly stays False. The automatic change is not
                    ' recorded as a caller's choice, and a later move back to a local endpoint
                    ' followed by another move away repeats the same test.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the credential test so that the test can still read
                ' the previous endpoint. If parsing the new value threw above, control never
                ' reaches this line and the old endpoint stays in place.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This also uses Shadows. Assigning through a base-class reference does not mark the
        ''' choice as explicit, so a later Url change may still turn default credentials off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base flag. The Url setter or code holding a base-class reference may
                ' also have changed that flag, so it does not always reflect an assignment made
                ' through this property.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base property is the only store of the credential flag. This class keeps
                ' nothing beside it except the explicit marker set on the next line.
                MyBase.UseDefaultCredentials = value
                ' Any assignment through this class counts as explicit, even one to the current
                ' value. From then on Url changes leave credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only for calls started through HelloWorldAsync. The blocking HelloWorld returns
        ''' its value directly and never raises this event.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        ''' <summary>
        ''' Every subscriber receives the completion of every pending
        ''' InsertarInformePersonalizadoAsync call on this proxy. Handlers therefore use UserState
        ''' to tell overlapping calls apart.
        ''' </summary>
        Public Event InsertarInformePersonalizadoCompleted As InsertarInformePersonalizadoCompletedEventHandler
        
        ''' <summary>
        ''' A handler added after a call starts still receives that call's completion, because the
        ''' callback checks the event field only when the call finishes.
        ''' </summary>
        Public Event InsertarInformePersonalizadoSimpleCompleted As InsertarInformePersonalizadoSimpleCompletedEventHandler
        
        ''' <summary>
        ''' When the InsertarTipoDato request fails on the wire or at the server, this event still
        ''' fires. The failure is passed in Error instead of being thrown to the code that started
        ''' the call.
        ''' </summary>
        Public Event InsertarTipoDatoCompleted As InsertarTipoDatoCompletedEventHandler
        
        ''' <summary>
        ''' Cancelled is set on this event when CancelAsync stopped the matching
        ''' ModificarInformePersonalizadoAsync call.
        ''' </summary>
        Public Event ModificarInformePersonalizadoCompleted As ModificarInformePersonalizadoCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ObtenerInformeAsync completions. Its args wrap the raw results array, whose
        ''' index 0 holds the String from the service.
        ''' </summary>
        Public Event ObtenerInformeCompleted As ObtenerInformeCompletedEventHandler
        
        ''' <summary>
        ''' Fires for EliminarInformeAsync completions. The Boolean outcome travels in the results
        ''' array passed to its args.
        ''' </summary>
        Public Event EliminarInformeCompleted As EliminarInformeCompletedEventHandler
        
        ''' <summary>
        ''' Shared by all pending ObtenerInformesAsync calls on this proxy. It is separate from the
        ''' event of the published variant below.
        ''' </summary>
        Public Event ObtenerInformesCompleted As ObtenerInformesCompletedEventHandler
        
        ''' <summary>
        ''' Raised only by OnObtenerInformesPublicadosOperationCompleted, never by the blocking
        ''' call.
        ''' </summary>
        Public Event ObtenerInformesPublicadosCompleted As ObtenerInformesPublicadosCompletedEventHandler
        
        ''' <summary>
        ''' Fires when an ObtenerInformesSinBinariosAsync request finishes, fails or is cancelled.
        ''' </summary>
        Public Event ObtenerInformesSinBinariosCompleted As ObtenerInformesSinBinariosCompletedEventHandler
        
        ''' <summary>
        ''' Counterpart of the event above for the published variant. It has its own handler type
        ''' and args type.
        ''' </summary>
        Public Event ObtenerInformesSinBinariosPublicadosCompleted As ObtenerInformesSinBinariosPublicadosCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ObtenerInformesTodoAsync completions. Its UserState is whatever object the
        ''' caller passed to that call.
        ''' </summary>
        Public Event ObtenerInformesTodoCompleted As ObtenerInformesTodoCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ComprobarActualizacionesInformesAsync completions. The Boolean answer is at
        ''' index 0 of the results passed to its args.
        ''' </summary>
        Public Event ComprobarActualizacionesInformesCompleted As ComprobarActualizacionesInformesCompletedEventHandler
        
        ''' <summary>
        ''' Counterpart of the event above for the published update check.
        ''' </summary>
        Public Event ComprobarActualizacionesInformesPublicadosCompleted As ComprobarActualizacionesInformesPublicadosCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ObtenerConsultasEmailPorIdOrigenImpresionAsync completions.
        ''' </summary>
        Public Event ObtenerConsultasEmailPorIdOrigenImpresionCompleted As ObtenerConsultasEmailPorIdOrigenImpresionCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ObtenerOrigenesImpresionAsync completions.
        ''' </summary>
        Public Event ObtenerOrigenesImpresionCompleted As ObtenerOrigenesImpresionCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ObtenerFiltrosOrigenesImpresionAsync completions. It is the last of the
        ''' completion events in this class.
        ''' </summary>
        Public Event ObtenerFiltrosOrigenesImpresionCompleted As ObtenerFiltrosOrigenesImpresionCompletedEventHandler
        
        ''' <summary>
        ''' The first argument is the SOAPAction value sent with the request. RequestNamespace and
        ''' ResponseNamespace set the namespace of the wrapper elements. Every operation here
        ''' follows the same pattern, with the operation name appended to one shared namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array, because the upper bound of -1 gives zero
            ' elements, so HelloWorld sends no arguments.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' In Visual Basic, CType of Nothing to String yields Nothing rather than throwing, so
            ' a response without a value reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This passes Nothing as userState, so CancelAsync cannot single out this call.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            ' Forwarding keeps a single code path, so the callback setup in the userState overload
            ' runs for both overloads.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as the request has been started. The answer arrives later through
        ''' HelloWorldCompleted, or not at all for the caller if that event has no subscriber.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Only the first asynchronous HelloWorld call on this proxy takes this branch. Later
            ' calls pass the stored delegate as it is.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the delegate to this instance, so the completion raises
                ' events on the same proxy that started the call.
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Among calls still pending on this proxy, InvokeAsync needs each non-Nothing
            ' userState to be unique. Reusing one for an overlapping call throws
            ' ArgumentException. Calls started with Nothing are exempt from that check.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync posts this callback through the synchronization context that was current
        ''' when the call started. A call begun on a Windows Forms UI thread therefore completes on
        ''' that thread.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' This tests the event's hidden backing field. With no subscriber, the outcome of the
            ' call is discarded without notice, including any error.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs that InvokeAsync built for this call. The
                ' cast is a plain cast of that object, and any other type would make it throw
                ' InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged. Results holds no return
                ' value when Error is set, so handlers check Error and Cancelled before reading
                ' the result.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With literal use and wrapped parameters, each argument is written as a child element
        ''' named after its parameter. Renaming a parameter changes the message the service receives
        ''' even though callers still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertarInformePersonalizado", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarInformePersonalizado(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idTipoDato As Integer) As String
            ' Invoke finds this method by the name in the string and reads its SOAP attribute and
            ' parameters. The string must match the method name, and the array must list the
            ' arguments in signature order. Renaming the method without updating the string makes
            ' Invoke fail.
            Dim results() As Object = Me.Invoke("InsertarInformePersonalizado", New Object() {nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, idTipoDato})
            ' No parameter is ByRef, so the response array holds only the return value, at index
            ' 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' With Nothing as userState, the completion event arrives with UserState Nothing. Such a
        ''' call cannot be matched to its result when several are pending.
        ''' </summary>
        Public Overloads Sub InsertarInformePersonalizadoAsync(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idTipoDato As Integer)
            ' The six values are passed through unchanged. Only the trailing Nothing is added.
            Me.InsertarInformePersonalizadoAsync(nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, idTipoDato, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array below must follow the parameter order of the blocking
        ''' InsertarInformePersonalizado, because InvokeAsync serializes it against that method's
        ''' parameter list.
        ''' </summary>
        Public Overloads Sub InsertarInformePersonalizadoAsync(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idTipoDato As Integer, ByVal userState As Object)
            ' Reads and fills the shared callback field. Every later call for this operation
            ' reuses what is stored here.
            If (Me.InsertarInformePersonalizadoOperationCompleted Is Nothing) Then
                Me.InsertarInformePersonalizadoOperationCompleted = AddressOf Me.OnInsertarInformePersonalizadoOperationCompleted
            End If
            ' This Async method carries no SoapDocumentMethod attribute, so InvokeAsync takes the
            ' SOAP details from the blocking method named in the string. Renaming or removing
            ' InsertarInformePersonalizado breaks this call as well.
            Me.InvokeAsync("InsertarInformePersonalizado", New Object() {nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, idTipoDato}, Me.InsertarInformePersonalizadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished InsertarInformePersonalizadoAsync request, on the thread
        ''' chosen by InvokeAsync.
        ''' </summary>
        Private Sub OnInsertarInformePersonalizadoOperationCompleted(ByVal arg As Object)
            ' RaiseEvent calls the handlers one after another. An exception thrown by one handler
            ' stops the handlers after it.
            If (Not (Me.InsertarInformePersonalizadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new args object is built for each completion. The raw results array is passed
                ' in, with the service's String at index 0 when the call succeeded.
                RaiseEvent InsertarInformePersonalizadoCompleted(Me, New InsertarInformePersonalizadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request as InsertarInformePersonalizado without idTipoDato. The service receives a
        ''' different SOAP action and a wrapper element with five children instead of six.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertarInformePersonalizadoSimple", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarInformePersonalizadoSimple(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer) As String
            ' The five values go in the same order as the first five arguments of
            ' InsertarInformePersonalizado.
            Dim results() As Object = Me.Invoke("InsertarInformePersonalizadoSimple", New Object() {nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion})
            ' Like the full insert, this returns the String from the service as it is, without
            ' parsing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the userState overload with Nothing, so the completion carries no
        ''' identifying state.
        ''' </summary>
        Public Overloads Sub InsertarInformePersonalizadoSimpleAsync(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer)
            Me.InsertarInformePersonalizadoSimpleAsync(nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback field, so its completions never reach
        ''' InsertarInformePersonalizadoCompleted.
        ''' </summary>
        Public Overloads Sub InsertarInformePersonalizadoSimpleAsync(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal userState As Object)
            If (Me.InsertarInformePersonalizadoSimpleOperationCompleted Is Nothing) Then
                Me.InsertarInformePersonalizadoSimpleOperationCompleted = AddressOf Me.OnInsertarInformePersonalizadoSimpleOperationCompleted
            End If
            ' The operation name must match the blocking InsertarInformePersonalizadoSimple, which
            ' supplies the SOAP metadata for this call.
            Me.InvokeAsync("InsertarInformePersonalizadoSimple", New Object() {nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion}, Me.InsertarInformePersonalizadoSimpleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the simple insert. It follows the same pattern as the other
        ''' callbacks: check for subscribers, cast, raise.
        ''' </summary>
        Private Sub OnInsertarInformePersonalizadoSimpleOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertarInformePersonalizadoSimpleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args carry the raw results array. The String result sits at index 0 when
                ' Error is not set.
                RaiseEvent InsertarInformePersonalizadoSimpleCompleted(Me, New InsertarInformePersonalizadoSimpleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The two Integer arguments become two child elements of the InsertarTipoDato wrapper, in
        ''' the order shown.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertarTipoDato", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarTipoDato(ByVal idInformeOrigenImpresion As Integer, ByVal idTipoDato As Integer) As Integer
            ' Both arguments are Integer, so a caller that swaps them compiles without warning,
            ' and the service then receives each value under the other's element name.
            Dim results() As Object = Me.Invoke("InsertarTipoDato", New Object() {idInformeOrigenImpresion, idTipoDato})
            ' Option Strict Off lets CType convert the boxed result. This call and
            ' InsertarTipoDato return Integer, while the other insert calls return String.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Shorter form without userState. Its completion cannot be matched when several calls
        ''' overlap.
        ''' </summary>
        Public Overloads Sub InsertarTipoDatoAsync(ByVal idInformeOrigenImpresion As Integer, ByVal idTipoDato As Integer)
            Me.InsertarTipoDatoAsync(idInformeOrigenImpresion, idTipoDato, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once. The Integer result arrives in
        ''' InsertarTipoDatoCompleted.
        ''' </summary>
        Public Overloads Sub InsertarTipoDatoAsync(ByVal idInformeOrigenImpresion As Integer, ByVal idTipoDato As Integer, ByVal userState As Object)
            If (Me.InsertarTipoDatoOperationCompleted Is Nothing) Then
                Me.InsertarTipoDatoOperationCompleted = AddressOf Me.OnInsertarTipoDatoOperationCompleted
            End If
            ' The argument order must match the blocking InsertarTipoDato, whose parameter list
            ' InvokeAsync uses for serialization.
            Me.InvokeAsync("InsertarTipoDato", New Object() {idInformeOrigenImpresion, idTipoDato}, Me.InsertarTipoDatoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for InsertarTipoDatoAsync.
        ''' </summary>
        Private Sub OnInsertarTipoDatoOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertarTipoDatoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array passed here holds a boxed Integer at index 0 when the call
                ' succeeded.
                RaiseEvent InsertarTipoDatoCompleted(Me, New InsertarTipoDatoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the insert calls, this takes the id first and the two strings after it, while the
        ''' insert calls lead with the strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ModificarInformePersonalizado", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ModificarInformePersonalizado(ByVal idInforme As Integer, ByVal nombre As String, ByVal descripcion As String) As Boolean
            ' The values go as idInforme, nombre, descripcion. Strings passed as Nothing are sent
            ' without a check on this side.
            Dim results() As Object = Me.Invoke("ModificarInformePersonalizado", New Object() {idInforme, nombre, descripcion})
            ' In Visual Basic, CType of Nothing to Boolean yields False rather than throwing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ModificarInformePersonalizadoAsync(ByVal idInforme As Integer, ByVal nombre As String, ByVal descripcion As String)
            Me.ModificarInformePersonalizadoAsync(idInforme, nombre, descripcion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the update request. The Boolean outcome arrives in
        ''' ModificarInformePersonalizadoCompleted.
        ''' </summary>
        Public Overloads Sub ModificarInformePersonalizadoAsync(ByVal idInforme As Integer, ByVal nombre As String, ByVal descripcion As String, ByVal userState As Object)
            If (Me.ModificarInformePersonalizadoOperationCompleted Is Nothing) Then
                Me.ModificarInformePersonalizadoOperationCompleted = AddressOf Me.OnModificarInformePersonalizadoOperationCompleted
            End If
            ' The array order must match the blocking ModificarInformePersonalizado, because
            ' InvokeAsync reads that method's parameters.
            Me.InvokeAsync("ModificarInformePersonalizado", New Object() {idInforme, nombre, descripcion}, Me.ModificarInformePersonalizadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ModificarInformePersonalizadoAsync.
        ''' </summary>
        Private Sub OnModificarInformePersonalizadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ModificarInformePersonalizadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ModificarInformePersonalizadoCompleted(Me, New ModificarInformePersonalizadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches a single report by its id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInforme", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInforme(ByVal idInforme As Integer) As String
            ' The returned String is handed back as the service sent it. This proxy does not parse
            ' or check it.
            Dim results() As Object = Me.Invoke("ObtenerInforme", New Object() {idInforme})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerInformeAsync(ByVal idInforme As Integer)
            Me.ObtenerInformeAsync(idInforme, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the fetch and returns. The String arrives in ObtenerInformeCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerInformeAsync(ByVal idInforme As Integer, ByVal userState As Object)
            If (Me.ObtenerInformeOperationCompleted Is Nothing) Then
                Me.ObtenerInformeOperationCompleted = AddressOf Me.OnObtenerInformeOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInforme", New Object() {idInforme}, Me.ObtenerInformeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformeAsync.
        ''' </summary>
        Private Sub OnObtenerInformeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformeCompleted(Me, New ObtenerInformeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the id. Nothing on this side asks for confirmation or checks that the id
        ''' exists before the request is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EliminarInforme", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EliminarInforme(ByVal idInforme As Integer) As Boolean
            ' A fault at the server reaches the caller as an exception from Invoke. False here is
            ' only a value the service itself returned, and the same holds for
            ' ModificarInformePersonalizado.
            Dim results() As Object = Me.Invoke("EliminarInforme", New Object() {idInforme})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so this delete cannot be cancelled on its own while
        ''' other Nothing-state calls are pending.
        ''' </summary>
        Public Overloads Sub EliminarInformeAsync(ByVal idInforme As Integer)
            Me.EliminarInformeAsync(idInforme, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the delete and returns at once. The outcome arrives in EliminarInformeCompleted,
        ''' and any error is carried in that event's Error.
        ''' </summary>
        Public Overloads Sub EliminarInformeAsync(ByVal idInforme As Integer, ByVal userState As Object)
            If (Me.EliminarInformeOperationCompleted Is Nothing) Then
                Me.EliminarInformeOperationCompleted = AddressOf Me.OnEliminarInformeOperationCompleted
            End If
            Me.InvokeAsync("EliminarInforme", New Object() {idInforme}, Me.EliminarInformeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for EliminarInformeAsync.
        ''' </summary>
        Private Sub OnEliminarInformeOperationCompleted(ByVal arg As Object)
            If (Not (Me.EliminarInformeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EliminarInformeCompleted(Me, New EliminarInformeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes application, client and print-origin ids in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInformes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformes(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer) As String
            ' The three ids go in signature order. ObtenerInformesTodo below uses a different
            ' order for overlapping ids.
            Dim results() As Object = Me.Invoke("ObtenerInformes", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerInformesAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer)
            Me.ObtenerInformesAsync(idAplicacion, idClienteAplicacion, idOrigenImpresion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the list request. The String result arrives in ObtenerInformesCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerInformesAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal userState As Object)
            If (Me.ObtenerInformesOperationCompleted Is Nothing) Then
                Me.ObtenerInformesOperationCompleted = AddressOf Me.OnObtenerInformesOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInformes", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion}, Me.ObtenerInformesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformesAsync.
        ''' </summary>
        Private Sub OnObtenerInformesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformesCompleted(Me, New ObtenerInformesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same arguments, order and return type as ObtenerInformes. Only the SOAP action and
        ''' element names differ, so which list comes back is decided entirely by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInformesPublicados", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformesPublicados(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer) As String
            ' Same argument order as ObtenerInformes.
            Dim results() As Object = Me.Invoke("ObtenerInformesPublicados", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerInformesPublicadosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer)
            Me.ObtenerInformesPublicadosAsync(idAplicacion, idClienteAplicacion, idOrigenImpresion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback, so its completions go only to ObtenerInformesPublicadosCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerInformesPublicadosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal userState As Object)
            If (Me.ObtenerInformesPublicadosOperationCompleted Is Nothing) Then
                Me.ObtenerInformesPublicadosOperationCompleted = AddressOf Me.OnObtenerInformesPublicadosOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInformesPublicados", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion}, Me.ObtenerInformesPublicadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformesPublicadosAsync.
        ''' </summary>
        Private Sub OnObtenerInformesPublicadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformesPublicadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformesPublicadosCompleted(Me, New ObtenerInformesPublicadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInformesSinBinarios", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformesSinBinarios(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer) As String
            ' This differs from ObtenerInformes by the extra idSociedad argument, which is sent in
            ' fourth position. The published variant below takes the same four arguments in the
            ' same order.
            Dim results() As Object = Me.Invoke("ObtenerInformesSinBinarios", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the four ids with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerInformesSinBinariosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer)
            Me.ObtenerInformesSinBinariosAsync(idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array order, with idSociedad last, must match the blocking method's parameters.
        ''' </summary>
        Public Overloads Sub ObtenerInformesSinBinariosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer, ByVal userState As Object)
            If (Me.ObtenerInformesSinBinariosOperationCompleted Is Nothing) Then
                Me.ObtenerInformesSinBinariosOperationCompleted = AddressOf Me.OnObtenerInformesSinBinariosOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInformesSinBinarios", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad}, Me.ObtenerInformesSinBinariosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformesSinBinariosAsync.
        ''' </summary>
        Private Sub OnObtenerInformesSinBinariosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformesSinBinariosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformesSinBinariosCompleted(Me, New ObtenerInformesSinBinariosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Published counterpart of ObtenerInformesSinBinarios. It sends the same four arguments
        ''' under its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInformesSinBinariosPublicados", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformesSinBinariosPublicados(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer) As String
            Dim results() As Object = Me.Invoke("ObtenerInformesSinBinariosPublicados", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad})
            ' Returns the service's String without changing it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerInformesSinBinariosPublicadosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer)
            Me.ObtenerInformesSinBinariosPublicadosAsync(idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request. The String arrives in ObtenerInformesSinBinariosPublicadosCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerInformesSinBinariosPublicadosAsync(ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idSociedad As Integer, ByVal userState As Object)
            If (Me.ObtenerInformesSinBinariosPublicadosOperationCompleted Is Nothing) Then
                Me.ObtenerInformesSinBinariosPublicadosOperationCompleted = AddressOf Me.OnObtenerInformesSinBinariosPublicadosOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInformesSinBinariosPublicados", New Object() {idAplicacion, idClienteAplicacion, idOrigenImpresion, idSociedad}, Me.ObtenerInformesSinBinariosPublicadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformesSinBinariosPublicadosAsync.
        ''' </summary>
        Private Sub OnObtenerInformesSinBinariosPublicadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformesSinBinariosPublicadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformesSinBinariosPublicadosCompleted(Me, New ObtenerInformesSinBinariosPublicadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerInformesTodo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerInformesTodo(ByVal idInforme As Integer, ByVal idOrigenImpresion As Integer, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer) As String
            ' Here the ids go in the order idInforme, idOrigenImpresion, idAplicacion,
            ' idClienteAplicacion, unlike ObtenerInformes. Callers passing ids by position must
            ' follow this order, or the service receives swapped ids.
            Dim results() As Object = Me.Invoke("ObtenerInformesTodo", New Object() {idInforme, idOrigenImpresion, idAplicacion, idClienteAplicacion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Keeps the same id order as the blocking call: idInforme, idOrigenImpresion,
        ''' idAplicacion, idClienteAplicacion.
        ''' </summary>
        Public Overloads Sub ObtenerInformesTodoAsync(ByVal idInforme As Integer, ByVal idOrigenImpresion As Integer, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer)
            Me.ObtenerInformesTodoAsync(idInforme, idOrigenImpresion, idAplicacion, idClienteAplicacion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array below keeps the blocking method's order. Reordering only one of the two would
        ''' make the two paths send different element values for the same arguments.
        ''' </summary>
        Public Overloads Sub ObtenerInformesTodoAsync(ByVal idInforme As Integer, ByVal idOrigenImpresion As Integer, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal userState As Object)
            If (Me.ObtenerInformesTodoOperationCompleted Is Nothing) Then
                Me.ObtenerInformesTodoOperationCompleted = AddressOf Me.OnObtenerInformesTodoOperationCompleted
            End If
            Me.InvokeAsync("ObtenerInformesTodo", New Object() {idInforme, idOrigenImpresion, idAplicacion, idClienteAplicacion}, Me.ObtenerInformesTodoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerInformesTodoAsync.
        ''' </summary>
        Private Sub OnObtenerInformesTodoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerInformesTodoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerInformesTodoCompleted(Me, New ObtenerInformesTodoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean answer for the given print origin, client and company.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ComprobarActualizacionesInformes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ComprobarActualizacionesInformes(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer) As Boolean
            ' Both update checks send the same five arguments in the same order and differ only in
            ' the SOAP action. idsInformeVersion and contadorInformes are sent exactly as given,
            ' with no check on this side.
            Dim results() As Object = Me.Invoke("ComprobarActualizacionesInformes", New Object() {idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad})
            ' The service's Boolean is returned as it is. CType yields False if results(0) is
            ' Nothing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ComprobarActualizacionesInformesAsync(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer)
            Me.ComprobarActualizacionesInformesAsync(idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the check and returns. The Boolean arrives in
        ''' ComprobarActualizacionesInformesCompleted.
        ''' </summary>
        Public Overloads Sub ComprobarActualizacionesInformesAsync(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer, ByVal userState As Object)
            If (Me.ComprobarActualizacionesInformesOperationCompleted Is Nothing) Then
                Me.ComprobarActualizacionesInformesOperationCompleted = AddressOf Me.OnComprobarActualizacionesInformesOperationCompleted
            End If
            ' The five values keep the blocking method's order, with the String idsInformeVersion
            ' third.
            Me.InvokeAsync("ComprobarActualizacionesInformes", New Object() {idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad}, Me.ComprobarActualizacionesInformesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ComprobarActualizacionesInformesAsync.
        ''' </summary>
        Private Sub OnComprobarActualizacionesInformesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ComprobarActualizacionesInformesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ComprobarActualizacionesInformesCompleted(Me, New ComprobarActualizacionesInformesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Published counterpart of ComprobarActualizacionesInformes, with the same five parameters
        ''' in the same order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ComprobarActualizacionesInformesPublicados", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ComprobarActualizacionesInformesPublicados(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer) As Boolean
            Dim results() As Object = Me.Invoke("ComprobarActualizacionesInformesPublicados", New Object() {idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad})
            ' Boolean result, converted the same way as in the unpublished check.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ComprobarActualizacionesInformesPublicadosAsync(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer)
            Me.ComprobarActualizacionesInformesPublicadosAsync(idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback field and event, so results of the two checks never mix.
        ''' </summary>
        Public Overloads Sub ComprobarActualizacionesInformesPublicadosAsync(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer, ByVal userState As Object)
            If (Me.ComprobarActualizacionesInformesPublicadosOperationCompleted Is Nothing) Then
                Me.ComprobarActualizacionesInformesPublicadosOperationCompleted = AddressOf Me.OnComprobarActualizacionesInformesPublicadosOperationCompleted
            End If
            Me.InvokeAsync("ComprobarActualizacionesInformesPublicados", New Object() {idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, idSociedad}, Me.ComprobarActualizacionesInformesPublicadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ComprobarActualizacionesInformesPublicadosAsync.
        ''' </summary>
        Private Sub OnComprobarActualizacionesInformesPublicadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ComprobarActualizacionesInformesPublicadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ComprobarActualizacionesInformesPublicadosCompleted(Me, New ComprobarActualizacionesInformesPublicadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single print-origin id and returns the String from the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerConsultasEmailPorIdOrigenImpresion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerConsultasEmailPorIdOrigenImpresion(ByVal idOrigenImpresion As Integer) As String
            Dim results() As Object = Me.Invoke("ObtenerConsultasEmailPorIdOrigenImpresion", New Object() {idOrigenImpresion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerConsultasEmailPorIdOrigenImpresionAsync(ByVal idOrigenImpresion As Integer)
            Me.ObtenerConsultasEmailPorIdOrigenImpresionAsync(idOrigenImpresion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request. The String arrives in
        ''' ObtenerConsultasEmailPorIdOrigenImpresionCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerConsultasEmailPorIdOrigenImpresionAsync(ByVal idOrigenImpresion As Integer, ByVal userState As Object)
            If (Me.ObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted Is Nothing) Then
                Me.ObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted = AddressOf Me.OnObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted
            End If
            Me.InvokeAsync("ObtenerConsultasEmailPorIdOrigenImpresion", New Object() {idOrigenImpresion}, Me.ObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerConsultasEmailPorIdOrigenImpresionAsync.
        ''' </summary>
        Private Sub OnObtenerConsultasEmailPorIdOrigenImpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerConsultasEmailPorIdOrigenImpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerConsultasEmailPorIdOrigenImpresionCompleted(Me, New ObtenerConsultasEmailPorIdOrigenImpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the application id. ObtenerFiltrosOrigenesImpresion below has the same
        ''' signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerOrigenesImpresion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerOrigenesImpresion(ByVal idAplicacion As Integer) As String
            ' Both this call and ObtenerFiltrosOrigenesImpresion take one Integer, so choosing the
            ' wrong method still compiles and sends a different SOAP action.
            Dim results() As Object = Me.Invoke("ObtenerOrigenesImpresion", New Object() {idAplicacion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerOrigenesImpresionAsync(ByVal idAplicacion As Integer)
            Me.ObtenerOrigenesImpresionAsync(idAplicacion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request. The String arrives in ObtenerOrigenesImpresionCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerOrigenesImpresionAsync(ByVal idAplicacion As Integer, ByVal userState As Object)
            If (Me.ObtenerOrigenesImpresionOperationCompleted Is Nothing) Then
                Me.ObtenerOrigenesImpresionOperationCompleted = AddressOf Me.OnObtenerOrigenesImpresionOperationCompleted
            End If
            Me.InvokeAsync("ObtenerOrigenesImpresion", New Object() {idAplicacion}, Me.ObtenerOrigenesImpresionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerOrigenesImpresionAsync.
        ''' </summary>
        Private Sub OnObtenerOrigenesImpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerOrigenesImpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerOrigenesImpresionCompleted(Me, New ObtenerOrigenesImpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the application id and returns the String from the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenerFiltrosOrigenesImpresion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerFiltrosOrigenesImpresion(ByVal idAplicacion As Integer) As String
            Dim results() As Object = Me.Invoke("ObtenerFiltrosOrigenesImpresion", New Object() {idAplicacion})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ObtenerFiltrosOrigenesImpresionAsync(ByVal idAplicacion As Integer)
            Me.ObtenerFiltrosOrigenesImpresionAsync(idAplicacion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request. The String arrives in ObtenerFiltrosOrigenesImpresionCompleted.
        ''' </summary>
        Public Overloads Sub ObtenerFiltrosOrigenesImpresionAsync(ByVal idAplicacion As Integer, ByVal userState As Object)
            If (Me.ObtenerFiltrosOrigenesImpresionOperationCompleted Is Nothing) Then
                Me.ObtenerFiltrosOrigenesImpresionOperationCompleted = AddressOf Me.OnObtenerFiltrosOrigenesImpresionOperationCompleted
            End If
            Me.InvokeAsync("ObtenerFiltrosOrigenesImpresion", New Object() {idAplicacion}, Me.ObtenerFiltrosOrigenesImpresionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ObtenerFiltrosOrigenesImpresionAsync, the last operation in this
        ''' proxy.
        ''' </summary>
        Private Sub OnObtenerFiltrosOrigenesImpresionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerFiltrosOrigenesImpresionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerFiltrosOrigenesImpresionCompleted(Me, New ObtenerFiltrosOrigenesImpresionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels the pending call that was started with this same userState object. The
        ''' object is matched by reference, so a copy or an equal value does not match.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards unchanged to the base, so cancelling through this class or through a
            ' base-class reference has the same effect on pending calls.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' The constructor and the Url setter use this to decide whether default credentials are
        ''' turned on or off. It returns True only for an absolute URL whose host is localhost, in
        ''' any letter case, with a port of 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False here and never reaches the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing, or the empty string held by String.Empty, counts as not local, so a
                ' proxy without an endpoint never gets default credentials switched on.
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string. Such input
            ' makes this check throw instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' A URL without an explicit port takes the scheme default: 80 for http, 443 for https.
            ' Such URLs therefore never count as local, even with host localhost.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Host localhost with port 1023, or any other host name on any port, ends here.
            Return false
        End Function
    End Class
    
End Namespace
