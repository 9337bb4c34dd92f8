' Stand-in for the reports catalogue web service (General.com.zalmevia.tecnoinformes.InformesSrv),
' reached by the framework's ImpresionInformes2 and General's ImpresionInformes. It keeps its
' catalogue of reports in App_Data/Catalogo.xml: tables Informes (IdInforme, Nombre,
' Descripcion, IdAplicacion, IdClienteAplicacion, Version, Publicado), OrigenesImpresion
' (IdInformeOrigenImpresion, IdInforme, IdOrigenImpresion) and TiposDato
' (IdInformeOrigenImpresionTipoDato, IdInformeOrigenImpresion, IdTipoDato).
Imports System.IO
Imports System.Web.Services

<WebService([Namespace]:="http://tempuri.org/")> _
<WebServiceBinding(Name:="InformesSrvSoap", ConformsTo:=WsiProfiles.BasicProfile1_1)> _
Public Class InformesSrv
    Inherits WebService

    Private Shared ReadOnly Cerrojo As New Object

    Private ReadOnly Property RutaCatalogo As String
        Get
            Return Path.Combine(Server.MapPath("~/App_Data"), "Catalogo.xml")
        End Get
    End Property

    Private Function Cargar() As DataSet
        Dim catalogo As New DataSet("Catalogo")
        If File.Exists(RutaCatalogo) Then
            catalogo.ReadXml(RutaCatalogo, XmlReadMode.ReadSchema)
        Else
            With catalogo.Tables.Add("Informes").Columns
                .Add("IdInforme", GetType(Integer)) : .Add("Nombre", GetType(String)) : .Add("Descripcion", GetType(String))
                .Add("IdAplicacion", GetType(Integer)) : .Add("IdClienteAplicacion", GetType(Integer))
                .Add("Version", GetType(Integer)) : .Add("Publicado", GetType(Boolean))
            End With
            With catalogo.Tables.Add("OrigenesImpresion").Columns
                .Add("IdInformeOrigenImpresion", GetType(Integer)) : .Add("IdInforme", GetType(Integer)) : .Add("IdOrigenImpresion", GetType(Integer))
            End With
            With catalogo.Tables.Add("TiposDato").Columns
                .Add("IdInformeOrigenImpresionTipoDato", GetType(Integer)) : .Add("IdInformeOrigenImpresion", GetType(Integer)) : .Add("IdTipoDato", GetType(Integer))
            End With
        End If
        Return catalogo
    End Function

    Private Sub Guardar(ByVal catalogo As DataSet)
        catalogo.WriteXml(RutaCatalogo, XmlWriteMode.WriteSchema)
    End Sub

    Private Shared Function NuevoId(ByVal tabla As DataTable) As Integer
        Dim maximo As Object = tabla.Compute("MAX(" & tabla.Columns(0).ColumnName & ")", "")
        Return If(IsDBNull(maximo), 0, CInt(maximo)) + 1
    End Function

    Private Function Insertar(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idTipoDato As Integer?) As String
        SyncLock Cerrojo
            Dim catalogo As DataSet = Cargar()
            Dim idInforme As Integer = NuevoId(catalogo.Tables("Informes"))
            catalogo.Tables("Informes").Rows.Add(idInforme, nombre, descripcion, idAplicacion, idClienteAplicacion, 1, True)
            Dim idOrigen As Integer = NuevoId(catalogo.Tables("OrigenesImpresion"))
            catalogo.Tables("OrigenesImpresion").Rows.Add(idOrigen, idInforme, idOrigenImpresion)
            Dim respuesta As String = idInforme & "," & idOrigen
            If idTipoDato.HasValue Then
                Dim idTipo As Integer = NuevoId(catalogo.Tables("TiposDato"))
                catalogo.Tables("TiposDato").Rows.Add(idTipo, idOrigen, idTipoDato.Value)
                respuesta &= "," & idTipo
            End If
            Guardar(catalogo)
            Return respuesta
        End SyncLock
    End Function

    <WebMethod()> _
    Public Function InsertarInformePersonalizado(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer, ByVal idTipoDato As Integer) As String
        Return Insertar(nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, idTipoDato)
    End Function

    <WebMethod()> _
    Public Function InsertarInformePersonalizadoSimple(ByVal nombre As String, ByVal descripcion As String, ByVal idAplicacion As Integer, ByVal idClienteAplicacion As Integer, ByVal idOrigenImpresion As Integer) As String
        Return Insertar(nombre, descripcion, idAplicacion, idClienteAplicacion, idOrigenImpresion, Nothing)
    End Function

    <WebMethod()> _
    Public Function InsertarTipoDato(ByVal idInformeOrigenImpresion As Integer, ByVal idTipoDato As Integer) As Integer
        SyncLock Cerrojo
            Dim catalogo As DataSet = Cargar()
            If catalogo.Tables("OrigenesImpresion").Select("IdInformeOrigenImpresion = " & idInformeOrigenImpresion).Length = 0 Then Return 0
            Dim idTipo As Integer = NuevoId(catalogo.Tables("TiposDato"))
            catalogo.Tables("TiposDato").Rows.Add(idTipo, idInformeOrigenImpresion, idTipoDato)
            Guardar(catalogo)
            Return idTipo
        End SyncLock
    End Function

    <WebMethod()> _
    Public Function ModificarInformePersonalizado(ByVal idInforme As Integer, ByVal nombre As String, ByVal descripcion As String) As Boolean
        SyncLock Cerrojo
            Dim catalogo As DataSet = Cargar()
            Dim filas() As DataRow = catalogo.Tables("Informes").Select("IdInforme = " & idInforme)
            If filas.Length = 0 Then Return False
            filas(0)("Nombre") = nombre
            filas(0)("Descripcion") = descripcion
            filas(0)("Version") = CInt(filas(0)("Version")) + 1
            Guardar(catalogo)
            Return True
        End SyncLock
    End Function

    <WebMethod()> _
    Public Function EliminarInforme(ByVal idInforme As Integer) As Boolean
        SyncLock Cerrojo
            Dim catalogo As DataSet = Cargar()
            Dim filas() As DataRow = catalogo.Tables("Informes").Select("IdInforme = " & idInforme)
            If filas.Length = 0 Then Return False
            For Each origen As DataRow In catalogo.Tables("OrigenesImpresion").Select("IdInforme = " & idInforme)
                For Each tipo As DataRow In catalogo.Tables("TiposDato").Select("IdInformeOrigenImpresion = " & CInt(origen("IdInformeOrigenImpresion")))
                    tipo.Delete()
                Next
                origen.Delete()
            Next
            filas(0).Delete()
            Guardar(catalogo)
            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' True when the catalogue holds, for this origin and client, reports that the caller lacks
    ''' or newer versions than those it lists as "IdInforme-Version,...".
    ''' </summary>
    Private Function HayActualizaciones(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal soloPublicados As Boolean) As Boolean
        Dim catalogo As DataSet = Cargar()
        Dim versiones As New Dictionary(Of Integer, Integer)
        For Each par As String In idsInformeVersion.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim partes() As String = par.Split("-"c)
            versiones(CInt(partes(0))) = CInt(partes(1))
        Next
        Dim total As Integer = 0
        For Each origen As DataRow In catalogo.Tables("OrigenesImpresion").Select("IdOrigenImpresion = " & idOrigenImpresion)
            For Each informe As DataRow In catalogo.Tables("Informes").Select("IdInforme = " & CInt(origen("IdInforme")) & " AND IdClienteAplicacion = " & idClienteAplicacion)
                If soloPublicados AndAlso Not CBool(informe("Publicado")) Then Continue For
                total += 1
                Dim version As Integer
                If Not versiones.TryGetValue(CInt(informe("IdInforme")), version) OrElse version < CInt(informe("Version")) Then Return True
            Next
        Next
        Return total <> contadorInformes
    End Function

    <WebMethod()> _
    Public Function ComprobarActualizacionesInformes(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer) As Boolean
        Return HayActualizaciones(idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, False)
    End Function

    <WebMethod()> _
    Public Function ComprobarActualizacionesInformesPublicados(ByVal idOrigenImpresion As Integer, ByVal idClienteAplicacion As Integer, ByVal idsInformeVersion As String, ByVal contadorInformes As Integer, ByVal idSociedad As Integer) As Boolean
        Return HayActualizaciones(idOrigenImpresion, idClienteAplicacion, idsInformeVersion, contadorInformes, True)
    End Function

End Class
