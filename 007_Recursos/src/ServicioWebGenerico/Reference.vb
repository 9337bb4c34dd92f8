' Gives the application typed client calls to a SOAP service with three operations: one runs a
' procedure with a parameter string and returns a DataSet, one inserts through a procedure and
' returns an integer, and one checks a login. LlamadaProc reads its endpoint from application
' settings and attaches a LoginInfoPlataforma header to each call. Each operation is offered both
' as a blocking call and as an Async call, whose outcome arrives through a Completed event with a
' typed event-args object. The credential flag and the Url setter work together: default
' credentials switched on automatically for a local endpoint are switched off again when the
' client is pointed elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioWebGenerico
    
    ''' <summary>
    ''' The binding attribute sets the namespace that the operation attributes below also use.
    ''' Invoke and InvokeAsync find each operation through the method-name string they pass. That
    ''' string must keep matching the name of the method that carries the SoapDocumentMethod
    ''' attribute, or the call cannot be resolved.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LlamadaProcSoap", [Namespace]:="http://servicios.example/")>  _
    Public Class LlamadaProc
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the header sent with each of the three operations. The SoapHeader
        ''' attributes refer to it by the property name LoginInfoPlataformaValue, so renaming that
        ''' property breaks them. Because their direction is InOut, a header that comes back in the
        ''' response is written into this field after the call.
        ''' </summary>
        Private loginInfoPlataformaValueField As LoginInfoPlataforma
        
        ''' <summary>
        ''' There is one completion callback per operation. Each is created on the first Async call
        ''' for that operation and reused by every later one.
        ''' </summary>
        Private ExecuteGestorParametrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertGestorParametrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificaUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or when the endpoint was not
        ''' local at construction. While it stays False, the Url setter may turn default credentials
        ''' back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Assigning Me.Url on the next lines goes through the shadowing setter below, not straight
        ''' to the base property. The flag is still False at that point.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.Recursos.My.MySettings.Default.RecursosGalvara_ServicioWebGenerico_LlamadaProc
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the shadowing property marks the flag True, so the next line must run
                ' after it to record that this choice was automatic. If the two lines were
                ' swapped, default credentials would stay on when the URL later moves off the
                ' local host.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the credentials are left as the base class has them
                ' and counted as an explicit choice. Later Url changes therefore never adjust
                ' them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Property LoginInfoPlataformaValue() As LoginInfoPlataforma
            Get
                Return Me.loginInfoPlataformaValueField
            End Get
            Set
                Me.loginInfoPlataformaValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so that moving off a local endpoint undoes the automatic credential
        ''' setting. Example: built with host localhost on port 8080, default credentials are on and
        ''' the flag is False. Setting a URL with another host, or with port 80, passes all three
        ''' tests and turns them off. MyBase is written directly so the flag stays False. Shadows
        ''' hides rather than overrides, so code holding the client as SoapHttpClientProtocol sets
        ''' the base Url and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment by a caller, True or False, marks the choice as explicit. After that, the
        ''' Url setter stops adjusting it.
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
        
        Public Event ExecuteGestorParametrosCompleted As ExecuteGestorParametrosCompletedEventHandler
        
        Public Event InsertGestorParametrosCompleted As InsertGestorParametrosCompletedEventHandler
        
        Public Event VerificaUsuarioCompleted As VerificaUsuarioCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The arguments go into the array in parameter order, the base class
        ''' serializes the request and parses the reply, and element 0 of the returned array is the
        ''' DataSet return value. SOAP faults and transport failures surface as exceptions from
        ''' Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicios.example/ExecuteGestorParametros", RequestNamespace:="http://servicios.example/", ResponseNamespace:="http://servicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("LoginInfoPlataformaValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function ExecuteGestorParametros(ByVal Procedimiento As String, ByVal Parametros As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ExecuteGestorParametros", New Object() {Procedimiento, Parametros})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ExecuteGestorParametrosAsync(ByVal Procedimiento As String, ByVal Parametros As String)
            Me.ExecuteGestorParametrosAsync(Procedimiento, Parametros, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate only if it is still Nothing, then starts the call
        ''' without waiting. The base class runs the callback on the synchronization context that
        ''' was current when the call started. userState comes back in the event args and is the key
        ''' CancelAsync uses.
        ''' </summary>
        Public Overloads Sub ExecuteGestorParametrosAsync(ByVal Procedimiento As String, ByVal Parametros As String, ByVal userState As Object)
            If (Me.ExecuteGestorParametrosOperationCompleted Is Nothing) Then
                Me.ExecuteGestorParametrosOperationCompleted = AddressOf Me.OnExecuteGestorParametrosOperationCompleted
            End If
            Me.InvokeAsync("ExecuteGestorParametros", New Object() {Procedimiento, Parametros}, Me.ExecuteGestorParametrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Tests the event's implicit backing field, so with no handler attached the outcome is
        ''' dropped silently. Otherwise the untyped base args are repacked into the typed class,
        ''' whose Result reads element 0.
        ''' </summary>
        Private Sub OnExecuteGestorParametrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecuteGestorParametrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteGestorParametrosCompleted(Me, New ExecuteGestorParametrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same flow as ExecuteGestorParametros. Element 0 is converted to Integer with CType,
        ''' under which a Nothing value becomes 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicios.example/InsertGestorParametros", RequestNamespace:="http://servicios.example/", ResponseNamespace:="http://servicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("LoginInfoPlataformaValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function InsertGestorParametros(ByVal Procedimiento As String, ByVal Parametros As String) As Integer
            Dim results() As Object = Me.Invoke("InsertGestorParametros", New Object() {Procedimiento, Parametros})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub InsertGestorParametrosAsync(ByVal Procedimiento As String, ByVal Parametros As String)
            Me.InsertGestorParametrosAsync(Procedimiento, Parametros, Nothing)
        End Sub
        
        Public Overloads Sub InsertGestorParametrosAsync(ByVal Procedimiento As String, ByVal Parametros As String, ByVal userState As Object)
            If (Me.InsertGestorParametrosOperationCompleted Is Nothing) Then
                Me.InsertGestorParametrosOperationCompleted = AddressOf Me.OnInsertGestorParametrosOperationCompleted
            End If
            Me.InvokeAsync("InsertGestorParametros", New Object() {Procedimiento, Parametros}, Me.InsertGestorParametrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When handlers exist, they receive InsertGestorParametrosCompletedEventArgs built from
        ''' the same four values the base class delivered.
        ''' </summary>
        Private Sub OnInsertGestorParametrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertGestorParametrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertGestorParametrosCompleted(Me, New InsertGestorParametrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The credentials travel as the body argument. LoginInfoPlataformaValue also goes out as
        ''' the InOut header, so the two may carry different objects of the same type. The Boolean
        ''' conversion of element 0 turns Nothing into False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicios.example/VerificaUsuario", RequestNamespace:="http://servicios.example/", ResponseNamespace:="http://servicios.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("LoginInfoPlataformaValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function VerificaUsuario(ByVal LoginCredentialPlataforma As LoginInfoPlataforma) As Boolean
            Dim results() As Object = Me.Invoke("VerificaUsuario", New Object() {LoginCredentialPlataforma})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub VerificaUsuarioAsync(ByVal LoginCredentialPlataforma As LoginInfoPlataforma)
            Me.VerificaUsuarioAsync(LoginCredentialPlataforma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The one-argument overload above lands here with userState Nothing.
        ''' </summary>
        Public Overloads Sub VerificaUsuarioAsync(ByVal LoginCredentialPlataforma As LoginInfoPlataforma, ByVal userState As Object)
            If (Me.VerificaUsuarioOperationCompleted Is Nothing) Then
                Me.VerificaUsuarioOperationCompleted = AddressOf Me.OnVerificaUsuarioOperationCompleted
            End If
            Me.InvokeAsync("VerificaUsuario", New Object() {LoginCredentialPlataforma}, Me.VerificaUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificaUsuarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerificaUsuarioCompleted(Me, New VerificaUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending Async call that was started with
        ''' this same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Counts an endpoint as local only when its host is localhost in any letter case and its
        ''' port is 1024 or higher. Example: localhost on port 8080 passes, while localhost on the
        ''' default port 80 fails, as does 127.0.0.1. Nothing or String.Empty returns False before
        ''' parsing. Any other string that is not an absolute URI makes New Uri throw, and the
        ''' exception propagates out of the constructor or the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Header type carried by LlamadaProc's operations, and also the argument type of
    ''' VerificaUsuario. UserName and PassWord are serialized as elements in the service namespace.
    ''' AnyAttr collects attributes on the header element that match no member, so they survive when
    ''' the header comes back InOut.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicios.example/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://servicios.example/", IsNullable:=false)>  _
    Public Class LoginInfoPlataforma
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Private userNameField As String
        
        Private passWordField As String
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        Public Property PassWord() As String
            Get
                Return Me.passWordField
            End Get
            Set
                Me.passWordField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed args passed to ExecuteGestorParametrosCompleted handlers. The Friend constructor means
    ''' only code in this assembly creates them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecuteGestorParametrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so
                ' handlers should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertGestorParametrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same guard as the DataSet version, with element 0 converted to Integer.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificaUsuarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean result of VerificaUsuario; the guard runs before element 0 is read.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signatures for the three Completed events. The sender is the LlamadaProc instance
    ''' that raised the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub ExecuteGestorParametrosCompletedEventHandler(ByVal sender As Object, ByVal e As ExecuteGestorParametrosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub InsertGestorParametrosCompletedEventHandler(ByVal sender As Object, ByVal e As InsertGestorParametrosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub VerificaUsuarioCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaUsuarioCompletedEventArgs)
End Namespace
