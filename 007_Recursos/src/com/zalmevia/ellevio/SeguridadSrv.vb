' Client proxy that calls a SOAP web service over HTTP, offering each remote operation as a
' blocking function and as an event-based asynchronous pair. A blocking call packs its arguments
' into an object array, passes it with the operation name to the base class Invoke, and casts the
' first element of the returned array. An asynchronous call passes the same array to InvokeAsync
' with a cached callback; when the call ends, the callback converts the completion data into a
' typed event for subscribers. Ten of the twelve operations also carry the SoapHeaderLoginValue
' property as an in-out SOAP header, so one header object on the instance is shared by those
' calls. The shadowed Url and UseDefaultCredentials properties maintain a flag that decides
' whether moving the endpoint away from a local server switches default credentials off.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.zalmevia.ellevio
    
    ''' <summary>
    ''' Inheriting SoapHttpClientProtocol provides XML serialization, the HTTP transport and the
    ''' asynchronous plumbing. The binding attribute names the SOAP binding and namespace that every
    ''' operation attribute below is resolved against.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SeguridadSrvSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SeguridadSrv
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for HelloWorldAsync. It is created on the first asynchronous call
        ''' and reused afterwards. Each operation has its own field of this kind, so the base class
        ''' routes every completion to the matching On...OperationCompleted handler.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backing store for SoapHeaderLoginValue, Nothing until a caller assigns it. Every
        ''' header-bearing operation on this instance reads it and may write it back, so overlapping
        ''' calls on one instance share the same header.
        ''' </summary>
        Private soapHeaderLoginValueField As SoapHeaderLogin
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CargaMenuOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CargaFormularioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CargaSoloLecturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CargaPorOperacionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompruebaBackupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogControlAccesoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogControlAccesoActividadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogControlAccesoActividadPorNombreFormularioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompruebaIdentidadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes True once the credential mode counts as chosen: by any write to the shadowed
        ''' UseDefaultCredentials, or by the constructor for a non-local endpoint. While it stays
        ''' False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings. A local endpoint gets default credentials
        ''' provisionally, and any other endpoint keeps the base setting, marked as chosen.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter, which compares the previous base URL with the
            ' new value before storing it. The flag is still at its default False at this point.
            Me.Url = My.MySettings.Default.RecursosGalvara_com_zalmevia_ellevio_SeguridadSrv
            ' IsLocalFileSystemWebService builds a Uri from the setting, so a setting that is not
            ' an absolute URI throws here and the instance is never created.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True.
                ' The next line must therefore follow it to restore False, otherwise a later move
                ' to a remote Url would keep default credentials on.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, marking the credentials as chosen means no later Url
                ' change ever alters UseDefaultCredentials by itself.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Header object sent with, and possibly refreshed by, the ten operations declared with the
        ''' SoapHeader attribute. Assign it before calling any of them; HelloWorld and Logout ignore
        ''' it.
        ''' </summary>
        Public Property SoapHeaderLoginValue() As SoapHeaderLogin
            Get
                Return Me.soapHeaderLoginValueField
            End Get
            Set
                Me.soapHeaderLoginValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so that leaving a local server can switch default credentials off.
        ''' Code that holds this object through a base-typed reference bypasses the check and
        ''' reaches the base property directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the credentials were
                ' not chosen explicitly, and the new URL is not local. For example, after
                ' construction with a localhost URL on port 8080 (credentials on, flag False),
                ' setting a remote host turns credentials off. Setting localhost again afterwards
                ' does not turn them back on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Once the stored
                    ' URL is no longer local, the first condition fails and this branch cannot run
                    ' again until a local URL returns.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check must read the old value through
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks the credentials as explicitly chosen.
        ''' From then on the Url setter leaves them alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from its On...OperationCompleted handler. The base class
        ''' posts that handler to the synchronization context that was current when the ...Async
        ''' method was called, such as a UI thread.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event LogoutCompleted As LogoutCompletedEventHandler
        
        Public Event CargaMenuCompleted As CargaMenuCompletedEventHandler
        
        Public Event CargaFormularioCompleted As CargaFormularioCompletedEventHandler
        
        Public Event CargaSoloLecturaCompleted As CargaSoloLecturaCompletedEventHandler
        
        Public Event CargaPorOperacionesCompleted As CargaPorOperacionesCompletedEventHandler
        
        Public Event CompruebaBackupCompleted As CompruebaBackupCompletedEventHandler
        
        Public Event LogControlAccesoCompleted As LogControlAccesoCompletedEventHandler
        
        Public Event LogControlAccesoActividadCompleted As LogControlAccesoActividadCompletedEventHandler
        
        Public Event LogControlAccesoActividadPorNombreFormularioCompleted As LogControlAccesoActividadPorNombreFormularioCompletedEventHandler
        
        Public Event CompruebaIdentidadCompleted As CompruebaIdentidadCompletedEventHandler
        
        ''' <summary>
        ''' Operation with no arguments and no SOAP header. The operation name passed to Invoke must
        ''' match this method's name, because the base class finds the SOAP attributes by looking up
        ''' the method with that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} has an upper bound of -1, so the array is empty: zero arguments
            ' for a parameterless operation.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Invoke returns the response values in order, and the single return value is at index
            ' 0. If it is absent, CType yields Nothing for a String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. Calls started this way cannot be told apart by state,
        ''' either in CancelAsync or in the event arguments.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The base class tracks pending asynchronous calls by userState, so concurrent calls on
        ''' one instance need distinct state objects.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created only once and then cached, so repeated asynchronous calls do
            ' not allocate a new callback each time.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The argument arrives as Object and is always the InvokeCompletedEventArgs that the base
        ''' class builds for this operation. Its Results, Error, Cancelled and UserState are copied
        ''' into the typed arguments.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field behind the event. When no
            ' handler is attached, the typed arguments are never allocated and the completion is
            ' dropped.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends SoapHeaderLoginValue as a request header and reads the response header back into
        ''' it (InOut). The same header type is also passed as the third body argument, so a caller
        ''' may supply two separate objects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal sUsuarioServicio As String, ByVal sContrasenaServicio As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As Boolean
            ' The order of the array must follow the parameter order of this method, because the
            ' base class maps the values to the SOAP body elements by position.
            Dim results() As Object = Me.Invoke("Login", New Object() {sUsuarioServicio, sContrasenaServicio, mySoapHeaderLogin})
            ' Unboxes the first result. A missing value becomes False through CType(Nothing,
            ' Boolean), so an empty reply looks the same as a refusal.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal sUsuarioServicio As String, ByVal sContrasenaServicio As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.LoginAsync(sUsuarioServicio, sContrasenaServicio, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The arguments are captured into the array immediately. Later changes to the string
        ''' variables do not affect the pending request, although the header objects are still the
        ''' live instances.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal sUsuarioServicio As String, ByVal sContrasenaServicio As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync("Login", New Object() {sUsuarioServicio, sContrasenaServicio, mySoapHeaderLogin}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds LoginCompletedEventArgs from the raw results. Subscribers should check Error and
        ''' Cancelled before reading any result.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Neither the header nor SoapHeaderLoginValue takes part in this call. The response array
        ''' is discarded because the operation returns nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Logout", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Logout()
            Me.Invoke("Logout", New Object(-1) {})
        End Sub
        
        Public Overloads Sub LogoutAsync()
            Me.LogoutAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the same lazy delegate caching as the other operations, keyed to its own
        ''' LogoutOperationCompleted field.
        ''' </summary>
        Public Overloads Sub LogoutAsync(ByVal userState As Object)
            If (Me.LogoutOperationCompleted Is Nothing) Then
                Me.LogoutOperationCompleted = AddressOf Me.OnLogoutOperationCompleted
            End If
            Me.InvokeAsync("Logout", New Object(-1) {}, Me.LogoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs without the results array, since there is
                ' no return value to expose.
                RaiseEvent LogoutCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two integers plus the header object in the body and the header property as a SOAP
        ''' header, and returns a string. An empty response element comes back as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CargaMenu", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CargaMenu(ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin) As String
            ' Integers are boxed into the Object array. Passing 0 sends the value 0; it is not
            ' treated as missing.
            Dim results() As Object = Me.Invoke("CargaMenu", New Object() {iIdAplicacion, iIdIdentidad, mySoapHeaderLogin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CargaMenuAsync(ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CargaMenuAsync(iIdAplicacion, iIdIdentidad, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same argument order as the blocking CargaMenu. The name string passed to InvokeAsync
        ''' must match the blocking method's name for the SOAP attributes to be found.
        ''' </summary>
        Public Overloads Sub CargaMenuAsync(ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CargaMenuOperationCompleted Is Nothing) Then
                Me.CargaMenuOperationCompleted = AddressOf Me.OnCargaMenuOperationCompleted
            End If
            Me.InvokeAsync("CargaMenu", New Object() {iIdAplicacion, iIdIdentidad, mySoapHeaderLogin}, Me.CargaMenuOperationCompleted, userState)
        End Sub
        
        Private Sub OnCargaMenuOperationCompleted(ByVal arg As Object)
            If (Not (Me.CargaMenuCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CargaMenuCompleted(Me, New CargaMenuCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares its five-argument signature with CargaSoloLectura and CargaPorOperaciones but
        ''' returns an Integer. The two attribute orderings make no difference to the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CargaFormulario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function CargaFormulario(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As Integer
            Dim results() As Object = Me.Invoke("CargaFormulario", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin})
            ' CType(Nothing, Integer) yields 0, so a missing result cannot be distinguished from a
            ' real 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub CargaFormularioAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CargaFormularioAsync(sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must match the blocking call, element for element, in the same order.
        ''' </summary>
        Public Overloads Sub CargaFormularioAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CargaFormularioOperationCompleted Is Nothing) Then
                Me.CargaFormularioOperationCompleted = AddressOf Me.OnCargaFormularioOperationCompleted
            End If
            Me.InvokeAsync("CargaFormulario", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin}, Me.CargaFormularioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Typed arguments get the whole results array, from which the subscriber reads the Integer
        ''' result.
        ''' </summary>
        Private Sub OnCargaFormularioOperationCompleted(ByVal arg As Object)
            If (Not (Me.CargaFormularioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CargaFormularioCompleted(Me, New CargaFormularioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters as CargaFormulario. Only the operation name and the String result
        ''' differ, so a copied edit must change both name strings (in Invoke and InvokeAsync) to
        ''' stay on the right operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CargaSoloLectura", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function CargaSoloLectura(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As String
            Dim results() As Object = Me.Invoke("CargaSoloLectura", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CargaSoloLecturaAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CargaSoloLecturaAsync(sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState is passed through unchanged and comes back in the event arguments, which
        ''' lets one handler match replies to requests.
        ''' </summary>
        Public Overloads Sub CargaSoloLecturaAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CargaSoloLecturaOperationCompleted Is Nothing) Then
                Me.CargaSoloLecturaOperationCompleted = AddressOf Me.OnCargaSoloLecturaOperationCompleted
            End If
            Me.InvokeAsync("CargaSoloLectura", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin}, Me.CargaSoloLecturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCargaSoloLecturaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CargaSoloLecturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CargaSoloLecturaCompleted(Me, New CargaSoloLecturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another five-argument operation that returns a String. Its name string in Invoke and
        ''' InvokeAsync must stay in step with the method name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CargaPorOperaciones", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function CargaPorOperaciones(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As String
            Dim results() As Object = Me.Invoke("CargaPorOperaciones", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CargaPorOperacionesAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CargaPorOperacionesAsync(sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is separate from CargaSoloLectura's, so completions of the two
        ''' operations never reach each other's handler.
        ''' </summary>
        Public Overloads Sub CargaPorOperacionesAsync(ByVal sNombreFormulario As String, ByVal iIdAplicacion As Integer, ByVal iIdIdentidad As Integer, ByVal sNombreMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CargaPorOperacionesOperationCompleted Is Nothing) Then
                Me.CargaPorOperacionesOperationCompleted = AddressOf Me.OnCargaPorOperacionesOperationCompleted
            End If
            Me.InvokeAsync("CargaPorOperaciones", New Object() {sNombreFormulario, iIdAplicacion, iIdIdentidad, sNombreMenu, mySoapHeaderLogin}, Me.CargaPorOperacionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCargaPorOperacionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.CargaPorOperacionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CargaPorOperacionesCompleted(Me, New CargaPorOperacionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The integer is sent unchanged. Any range rule on it is enforced only on the far side,
        ''' since no check is made here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CompruebaBackup", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CompruebaBackup(ByVal iDiasBackup As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin) As String
            Dim results() As Object = Me.Invoke("CompruebaBackup", New Object() {iDiasBackup, mySoapHeaderLogin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CompruebaBackupAsync(ByVal iDiasBackup As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CompruebaBackupAsync(iDiasBackup, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two body arguments plus userState. The header travels through SoapHeaderLoginValue as in
        ''' the blocking form.
        ''' </summary>
        Public Overloads Sub CompruebaBackupAsync(ByVal iDiasBackup As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CompruebaBackupOperationCompleted Is Nothing) Then
                Me.CompruebaBackupOperationCompleted = AddressOf Me.OnCompruebaBackupOperationCompleted
            End If
            Me.InvokeAsync("CompruebaBackup", New Object() {iDiasBackup, mySoapHeaderLogin}, Me.CompruebaBackupOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompruebaBackupOperationCompleted(ByVal arg As Object)
            If (Not (Me.CompruebaBackupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CompruebaBackupCompleted(Me, New CompruebaBackupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The address string is sent as given, with no validation or formatting applied here. The
        ''' Integer result comes back as 0 if the value is absent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogControlAcceso", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogControlAcceso(ByVal iIdIdentidad As Integer, ByVal iIdAplicacion As Integer, ByVal sIp As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As Integer
            Dim results() As Object = Me.Invoke("LogControlAcceso", New Object() {iIdIdentidad, iIdAplicacion, sIp, mySoapHeaderLogin})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub LogControlAccesoAsync(ByVal iIdIdentidad As Integer, ByVal iIdAplicacion As Integer, ByVal sIp As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.LogControlAccesoAsync(iIdIdentidad, iIdAplicacion, sIp, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument order here is identity, application, address, header. It differs from
        ''' CargaFormulario, where the application comes before the identity.
        ''' </summary>
        Public Overloads Sub LogControlAccesoAsync(ByVal iIdIdentidad As Integer, ByVal iIdAplicacion As Integer, ByVal sIp As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.LogControlAccesoOperationCompleted Is Nothing) Then
                Me.LogControlAccesoOperationCompleted = AddressOf Me.OnLogControlAccesoOperationCompleted
            End If
            Me.InvokeAsync("LogControlAcceso", New Object() {iIdIdentidad, iIdAplicacion, sIp, mySoapHeaderLogin}, Me.LogControlAccesoOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogControlAccesoOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogControlAccesoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogControlAccesoCompleted(Me, New LogControlAccesoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an integer for which no source is visible here, passes it unchanged, and returns
        ''' an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogControlAccesoActividad", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogControlAccesoActividad(ByVal iIdControlAcceso As Integer, ByVal iIdFormulario As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin) As Integer
            Dim results() As Object = Me.Invoke("LogControlAccesoActividad", New Object() {iIdControlAcceso, iIdFormulario, mySoapHeaderLogin})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub LogControlAccesoActividadAsync(ByVal iIdControlAcceso As Integer, ByVal iIdFormulario As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.LogControlAccesoActividadAsync(iIdControlAcceso, iIdFormulario, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its own completion delegate like the other operations, then starts the
        ''' asynchronous request with the three arguments.
        ''' </summary>
        Public Overloads Sub LogControlAccesoActividadAsync(ByVal iIdControlAcceso As Integer, ByVal iIdFormulario As Integer, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.LogControlAccesoActividadOperationCompleted Is Nothing) Then
                Me.LogControlAccesoActividadOperationCompleted = AddressOf Me.OnLogControlAccesoActividadOperationCompleted
            End If
            Me.InvokeAsync("LogControlAccesoActividad", New Object() {iIdControlAcceso, iIdFormulario, mySoapHeaderLogin}, Me.LogControlAccesoActividadOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogControlAccesoActividadOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogControlAccesoActividadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogControlAccesoActividadCompleted(Me, New LogControlAccesoActividadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as LogControlAccesoActividad, but takes an application id and a menu string
        ''' instead of a second integer id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogControlAccesoActividadPorNombreFormulario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogControlAccesoActividadPorNombreFormulario(ByVal iIdControlAcceso As Integer, ByVal iIdAplicacion As Integer, ByVal sMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As Integer
            Dim results() As Object = Me.Invoke("LogControlAccesoActividadPorNombreFormulario", New Object() {iIdControlAcceso, iIdAplicacion, sMenu, mySoapHeaderLogin})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub LogControlAccesoActividadPorNombreFormularioAsync(ByVal iIdControlAcceso As Integer, ByVal iIdAplicacion As Integer, ByVal sMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.LogControlAccesoActividadPorNombreFormularioAsync(iIdControlAcceso, iIdAplicacion, sMenu, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Because the method name is long, the operation name string repeated in InvokeAsync is
        ''' easy to mistype. It must match exactly.
        ''' </summary>
        Public Overloads Sub LogControlAccesoActividadPorNombreFormularioAsync(ByVal iIdControlAcceso As Integer, ByVal iIdAplicacion As Integer, ByVal sMenu As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.LogControlAccesoActividadPorNombreFormularioOperationCompleted Is Nothing) Then
                Me.LogControlAccesoActividadPorNombreFormularioOperationCompleted = AddressOf Me.OnLogControlAccesoActividadPorNombreFormularioOperationCompleted
            End If
            Me.InvokeAsync("LogControlAccesoActividadPorNombreFormulario", New Object() {iIdControlAcceso, iIdAplicacion, sMenu, mySoapHeaderLogin}, Me.LogControlAccesoActividadPorNombreFormularioOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogControlAccesoActividadPorNombreFormularioOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogControlAccesoActividadPorNombreFormularioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogControlAccesoActividadPorNombreFormularioCompleted(Me, New LogControlAccesoActividadPorNombreFormularioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the two strings in the body, and the header both in the body and as a SOAP header.
        ''' A missing String result comes back as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CompruebaIdentidad", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SoapHeaderLoginValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function CompruebaIdentidad(ByVal sUsuario As String, ByVal sContrasena As String, ByVal mySoapHeaderLogin As SoapHeaderLogin) As String
            Dim results() As Object = Me.Invoke("CompruebaIdentidad", New Object() {sUsuario, sContrasena, mySoapHeaderLogin})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CompruebaIdentidadAsync(ByVal sUsuario As String, ByVal sContrasena As String, ByVal mySoapHeaderLogin As SoapHeaderLogin)
            Me.CompruebaIdentidadAsync(sUsuario, sContrasena, mySoapHeaderLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' As in the blocking form, both strings are placed into the request array.
        ''' </summary>
        Public Overloads Sub CompruebaIdentidadAsync(ByVal sUsuario As String, ByVal sContrasena As String, ByVal mySoapHeaderLogin As SoapHeaderLogin, ByVal userState As Object)
            If (Me.CompruebaIdentidadOperationCompleted Is Nothing) Then
                Me.CompruebaIdentidadOperationCompleted = AddressOf Me.OnCompruebaIdentidadOperationCompleted
            End If
            Me.InvokeAsync("CompruebaIdentidad", New Object() {sUsuario, sContrasena, mySoapHeaderLogin}, Me.CompruebaIdentidadOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompruebaIdentidadOperationCompleted(ByVal arg As Object)
            If (Not (Me.CompruebaIdentidadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CompruebaIdentidadCompleted(Me, New CompruebaIdentidadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending asynchronous call registered with
        ''' this userState. The matching Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URI whose host name is localhost in any letter case
        ''' and whose port is 1024 or higher. The constructor and the Url setter use it to tell a
        ''' local server from any other endpoint.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing short-circuits to False before any Uri is built. This keeps the Url setter
            ' working when the base URL has not yet been set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string must be an absolute URI. Otherwise the Uri constructor throws
            ' UriFormatException, which escapes from the constructor or the Url setter before the
            ' URL is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the scheme default when none is written. So localhost with no port gives 80
            ' for http and returns False, while localhost:8080 returns True. Only the host name is
            ' compared, so a numeric loopback address returns False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
