Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Threading
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Documentos

Public Class DocumentosTests

    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Miembro(Of T)(objeto As Object, nombre As String) As T
        Return CType(objeto.GetType().GetProperty(nombre, Privado Or BindingFlags.DeclaredOnly).GetValue(objeto, Nothing), T)
    End Function

    ''' <summary>
    ''' Runs the form's private Busqueda with a query thread whose worker is already busy, so
    ''' Ejecuta only cancels and no query leaves the process; returns the parameters the search
    ''' handed to the thread.
    ''' </summary>
    Private Shared Function Buscar(formulario As Form) As Dictionary(Of String, SqlParameter)
        Dim hilo As New Threads.ThreadConsulta(formulario, "up_prueba")
        Dim trabajador As New BackgroundWorker With {.WorkerSupportsCancellation = True}
        Dim liberar As New ManualResetEvent(False)
        AddHandler trabajador.DoWork, Sub() liberar.WaitOne()
        trabajador.RunWorkerAsync()
        GetType(Threads.ThreadConsulta).GetField("_myBackgroundWorker", Privado).SetValue(hilo, trabajador)
        Try
            formulario.GetType().GetProperty("myThreadConsulta", Privado Or BindingFlags.DeclaredOnly).SetValue(formulario, hilo, Nothing)
            formulario.GetType().GetMethod("Busqueda", Privado).Invoke(formulario, Nothing)
            Return CType(hilo.GestorParametros, Dictionary(Of String, SqlParameter))
        Finally
            liberar.Set()
        End Try
    End Function

    ''' <summary>
    ''' The course search of the documentation control sends the checked documentation filters,
    ''' the delivery note as typed and the current user; unchecked filters send nothing.
    ''' </summary>
    <Fact>
    Public Sub BusquedaDeCursosEnviaLosFiltrosMarcados()
        Declaraciones.GLOBAL_IdUsuario = 7
        Using formulario As New DocumentacionPresencialControlForm
            Miembro(Of CheckBox)(formulario, "uxchkAlbaran").Checked = True
            Miembro(Of TextBox)(formulario, "uxtxtAlbaran").Text = "A-15"
            Miembro(Of CheckBox)(formulario, "uxchkPendienteRecibir").Checked = True
            Miembro(Of CheckBox)(formulario, "uxchkFechaSolicitante").Checked = True

            Dim parametros = Buscar(formulario)

            Assert.Equal("A-15", CStr(parametros("@NumAlbaran").Value))
            Assert.Equal(1, CInt(parametros("@PendienteRecibir").Value))
            Assert.Equal(1, CInt(parametros("@ConFechaSolicitante").Value))
            Assert.Equal(7, CInt(parametros("@IdUsuario").Value))
            Assert.False(parametros.ContainsKey("@PendienteRevisar"))
            Assert.False(parametros.ContainsKey("@ConFechaJustificado"))
        End Using
    End Sub

    ''' <summary>
    ''' The student documentation search sends each ticked student filter with the value of the
    ''' control paired with its check box, and the fixed "students to ask for documentation" flag.
    ''' </summary>
    <Fact>
    Public Sub BusquedaDeAlumnosEnviaLosFiltrosMarcados()
        Using formulario As New DocumentacionAlumnosForm
            Miembro(Of CheckBox)(formulario, "uxchkNif").Checked = True
            Miembro(Of TextBox)(formulario, "uxtxtNif").Text = "12345678Z"
            Miembro(Of CheckBox)(formulario, "uxchkLocalidad").Checked = True
            Miembro(Of TextBox)(formulario, "uxtxtLocalidad").Text = "Burgos"

            Dim parametros = Buscar(formulario)

            Assert.Equal("12345678Z", CStr(parametros("@Nif").Value))
            Assert.Equal("Burgos", CStr(parametros("@Localidad").Value))
            Assert.Equal(1, CInt(parametros("@AlumnosRequerirDocumentacion").Value))
            Assert.False(parametros.ContainsKey("@NombreCompletoAlumno"))
            Assert.False(parametros.ContainsKey("@FechaExpDiplomaDesde"))
        End Using
    End Sub

    ''' <summary>
    ''' A new managed document saved with its date left unticked is stored with no date.
    ''' </summary>
    <Fact>
    Public Sub DocumentoGuardadoSinFechaQuedaSinFecha()
        Conectar()
        Declaraciones.GLOBAL_UsuarioNombre = "demo"
        Sql("INSERT INTO TiposDocumentos (Nombre, TipoDocumento) VALUES ('Contratos', 'Contratos')")
        Sql("INSERT INTO DocumentosAmbito (NombreAmbito) VALUES ('Interno')")
        Sql("INSERT INTO Extensiones (Extension) VALUES ('.pdf')")

        Dim documento As Integer
        Using formulario As New DocumentosGestionModiForm
            formulario.Show()
            Miembro(Of TextBox)(formulario, "uxtxtNombre").Text = "Contrato sin fecha"
            Miembro(Of DateTimePicker)(formulario, "uxpckFecha").Checked = False
            Assert.Empty(CerrandoMensajes(Sub() Invocar(formulario, "uxButtonGuardar_Click", Nothing, EventArgs.Empty)))
            documento = formulario.Id
        End Using
        Assert.Equal("Contrato sin fecha", CStr(Sql("SELECT NombreDocumento FROM DocumentosGestion WHERE IdDocumentoGestion = @p0", documento)))
        Assert.Equal(DBNull.Value, Sql("SELECT FechaDocumento FROM DocumentosGestion WHERE IdDocumentoGestion = @p0", documento))
    End Sub

    ''' <summary>
    ''' A managed document saved with another item picked as its second documentation stores that
    ''' item.
    ''' </summary>
    <Fact>
    Public Sub LaSegundaDocumentacionElegidaSeGuarda()
        Conectar()
        Declaraciones.GLOBAL_UsuarioNombre = "demo"
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim tipo As Integer = Insertar("INSERT INTO TiposDocumentos (Nombre, TipoDocumento) VALUES ('Contratos', 'Contratos')")
        Dim ambito As Integer = Insertar("INSERT INTO DocumentosAmbito (NombreAmbito) VALUES ('Interno')")
        ' Documentation of a course of its own, so that no other course asks for it.
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (0, @p0, 4)", marca)
        Dim documentacion = Function(nombre As String) Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES (@p0, 1, @p1)", nombre & " " & marca, curso)
        Dim dni As Integer = documentacion("DNI")
        Dim ficha As Integer = documentacion("Ficha")
        Dim titulo As Integer = documentacion("Título")
        Dim documento As Integer = Insertar("INSERT INTO DocumentosGestion (NombreDocumento, IdTipoDocumento, IdDocumentoGestionAmbito, Observaciones, Ruta, VersionDocumento, TiposPlanesValor, DocumentoSubidoFtpPortales, GeneraDocumentacion, IdDocumentacionNecesariaCurso, IdDocumentacionNecesariaCursoSegunda) VALUES (@p0, @p1, @p2, '', '', '1', '', 1, 1, @p3, @p4)",
                                            "Contrato " & marca, tipo, ambito, dni, ficha)

        Using formulario As New DocumentosGestionModiForm With {.Id = documento}
            formulario.Show()
            ' Mono's SelectedValue finds no item by the text of its id, as the form's load gives it
            ' (Windows converts it), so the record's choices are picked again here.
            For Each eleccion In {Tuple.Create("uxcmbTipoDocumento", tipo), Tuple.Create("uxcmbAmbito", ambito), Tuple.Create("uxcmbDocumentacion", dni)}
                Miembro(Of ComboBox)(formulario, eleccion.Item1).SelectedValue = eleccion.Item2
            Next
            Miembro(Of ComboBox)(formulario, "uxcmbSegundaDocumentacion").SelectedValue = titulo
            Assert.Empty(CerrandoMensajes(Sub() Invocar(formulario, "uxButtonGuardar_Click", Nothing, EventArgs.Empty)))
        End Using
        Assert.Equal(titulo, CInt(Sql("SELECT IdDocumentacionNecesariaCursoSegunda FROM DocumentosGestion WHERE IdDocumentoGestion = @p0", documento)))
    End Sub

    ''' <summary>
    ''' Keeps the address of each FTP request the code creates for the host it is registered for,
    ''' and hands back no request, so nothing leaves the process.
    ''' </summary>
    Private Class PeticionesFtp
        Implements System.Net.IWebRequestCreate
        Public ReadOnly Direcciones As New List(Of String)
        Public Function Create(uri As Uri) As System.Net.WebRequest Implements System.Net.IWebRequestCreate.Create
            Direcciones.Add(uri.AbsoluteUri)
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' A document uploaded as "Contrato03.pdf" and saved again with its portal box unticked is
    ''' deleted from the portals' FTP under that same name.
    ''' </summary>
    <Fact>
    Public Sub AlQuitarloDelPortalSeBorraElArchivoSubidoConSuVersion()
        Conectar()
        Declaraciones.GLOBAL_UsuarioNombre = "demo"
        Dim ruta As String = "Contrato" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim tipo As Integer = Insertar("INSERT INTO TiposDocumentos (Nombre, TipoDocumento) VALUES ('Contratos', 'Contratos')")
        Dim ambito As Integer = Insertar("INSERT INTO DocumentosAmbito (NombreAmbito) VALUES ('Interno')")
        Dim extension As Integer = Insertar("INSERT INTO Extensiones (Extension) VALUES ('.pdf')")
        Sql("REPLACE INTO DocumentosGestionConfiguracionFtp (IdDocumentoGestionConfiguracionFtp, RutaFtp, Usuario, `Contraseña`) VALUES (1, 'portales.invalid/docs', 'u', 'c')")
        Dim documento As Integer = Insertar("INSERT INTO DocumentosGestion (NombreDocumento, IdTipoDocumento, IdDocumentoGestionAmbito, Observaciones, Ruta, IdExtension, VersionDocumento, TiposPlanesValor, DocumentoSubidoFtpPortales) VALUES (@p0, @p1, @p2, '', @p0, @p3, '03', '', 1)",
                                            ruta, tipo, ambito, extension)
        Dim peticiones As New PeticionesFtp
        System.Net.WebRequest.RegisterPrefix("ftp://u:c@portales.invalid/", peticiones)

        Using formulario As New DocumentosGestionModiForm With {.Id = documento}
            formulario.Show()
            For Each eleccion In {Tuple.Create("uxcmbTipoDocumento", tipo), Tuple.Create("uxcmbAmbito", ambito), Tuple.Create("uxcmbExtension", extension)}
                Miembro(Of ComboBox)(formulario, eleccion.Item1).SelectedValue = eleccion.Item2
            Next
            Miembro(Of CheckBox)(formulario, "uxchkDocumentoSubidoFtpPortales").Checked = False
            Assert.Empty(CerrandoMensajes(Sub() Invocar(formulario, "uxButtonGuardar_Click", Nothing, EventArgs.Empty)))
        End Using
        Assert.Equal({"ftp://u:c@portales.invalid/docs/" & ruta & "03.pdf"}, peticiones.Direcciones)
    End Sub

End Class
