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

End Class
