' Stand-in for the distribution web service that the login asks for the modules of the program
' (FS.com.zalmevia.tecnodistribucion.DistribucionSrv). It answers from the modules kept in
' App_Data/ModulosPorIdAplicacion.xml, so the login's own comparison with the installed files
' decides whether an update is needed.
Imports System.IO
Imports System.Web.Services

<WebService([Namespace]:="http://tempuri.org/")> _
<WebServiceBinding(Name:="DistribucionSrvSoap", ConformsTo:=WsiProfiles.BasicProfile1_1)> _
Public Class DistribucionSrv
    Inherits WebService

    ''' <summary>
    ''' The modules of one application as DataSet XML, table ModulosPorIdAplicacion.
    ''' </summary>
    <WebMethod()> _
    Public Function CogeModulosPorIdAplicacion(ByVal idAplicacion As Integer) As String
        Dim datos As New DataSet
        datos.ReadXml(Path.Combine(Server.MapPath("~/App_Data"), "ModulosPorIdAplicacion.xml"))

        Dim respuesta As New DataSet
        Dim tabla As DataTable = datos.Tables("ModulosPorIdAplicacion").Clone()
        For Each fila As DataRow In datos.Tables("ModulosPorIdAplicacion").Select("IdAplicacion = " & idAplicacion)
            tabla.ImportRow(fila)
        Next
        tabla.Columns.Remove("IdAplicacion")
        If Not tabla.Columns.Contains("VersionInstalada") Then tabla.Columns.Add("VersionInstalada", GetType(String))
        respuesta.Tables.Add(tabla)

        Dim escritor As New StringWriter
        respuesta.WriteXml(escritor, XmlWriteMode.WriteSchema)
        Return escritor.ToString
    End Function

End Class
