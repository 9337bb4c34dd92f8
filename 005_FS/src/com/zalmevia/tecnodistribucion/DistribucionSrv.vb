Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.zalmevia.tecnodistribucion

    ''' <summary>
    ''' Client proxy for the distribution service's SOAP binding: it gives the modules of an
    ''' application as DataSet XML (table ModulosPorIdAplicacion), which the login compares with
    ''' the installed files.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="DistribucionSrvSoap", [Namespace]:="http://tempuri.org/")> _
    Public Class DistribucionSrv
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            Me.Url = Global.FS.My.MySettings.Default.FS_com_zalmevia_tecnodistribucion_DistribucionSrv
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CogeModulosPorIdAplicacion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CogeModulosPorIdAplicacion(ByVal idAplicacion As Integer) As String
            Dim results() As Object = Me.Invoke("CogeModulosPorIdAplicacion", New Object() {idAplicacion})
            Return CType(results(0), String)
        End Function

    End Class

End Namespace
