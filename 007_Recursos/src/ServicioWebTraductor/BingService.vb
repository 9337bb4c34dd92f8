' Client for a single SOAP search operation whose endpoint comes from application settings.
' BingService offers Search as a blocking call and as SearchAsync, whose result is raised through
' SearchCompleted on the context that started it. The Url, UseDefaultCredentials and
' IsLocalFileSystemWebService members repeat LlamadaProc's handling of local endpoints, with the
' same flag rules and the same host and port test.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioWebTraductor
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BingPortBinding", [Namespace]:="http://schemas.microsoft.com/LiveSearch/2008/03/Search")>  _
    Public Class BingService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback, created on the first SearchAsync call and reused afterwards.
        ''' </summary>
        Private SearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.Recursos.My.MySettings.Default.RecursosGalvara_ServicioWebTraductor_BingService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowing setter has just marked the flag True, so the next line resets it
                ' to record that the choice was automatic; keep the two lines in this order.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Turns default credentials off only when all of these hold: the old URL was local, the
        ''' caller never set the credentials, and the new URL is not local. Code using a base-class
        ''' reference bypasses this check.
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
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event SearchCompleted As SearchCompletedEventHandler
        
        ''' <summary>
        ''' Wrapped document style: the request object is sent inside a SearchRequest element, and
        ''' the return value is read from the response element named parameters. Element 0 of the
        ''' results array is that response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/LiveSearch/2008/03/Search/Search", RequestElementName:="SearchRequest", RequestNamespace:="http://schemas.microsoft.com/LiveSearch/2008/03/Search", ResponseNamespace:="http://schemas.microsoft.com/LiveSearch/2008/03/Search", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Search(ByVal parameters As SearchRequest) As <System.Xml.Serialization.XmlElementAttribute("parameters")> SearchResponse
            Dim results() As Object = Me.Invoke("Search", New Object() {parameters})
            Return CType(results(0),SearchResponse)
        End Function
        
        Public Overloads Sub SearchAsync(ByVal parameters As SearchRequest)
            Me.SearchAsync(parameters, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the callback, then starts the call. userState is returned in the args and
        ''' is the key for CancelAsync.
        ''' </summary>
        Public Overloads Sub SearchAsync(ByVal parameters As SearchRequest, ByVal userState As Object)
            If (Me.SearchOperationCompleted Is Nothing) Then
                Me.SearchOperationCompleted = AddressOf Me.OnSearchOperationCompleted
            End If
            Me.InvokeAsync("Search", New Object() {parameters}, Me.SearchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no SearchCompleted handler attached, the outcome is discarded. Otherwise it is
        ''' wrapped in SearchCompletedEventArgs.
        ''' </summary>
        Private Sub OnSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchCompleted(Me, New SearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Local means host localhost in any case on port 1024 or above. Nothing or String.Empty
        ''' gives False, and a string that is not an absolute URI throws from New Uri.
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
End Namespace
