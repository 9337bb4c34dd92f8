Imports System.Data.SqlClient
Imports System.Reflection
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Documentos

''' <summary>
''' The documentation control of courses (001_Documentos) through the SqlServer stand-in: the
''' course search, the course documentation and the course shipments. Each test adds its rows.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class DocumentacionControlTests

    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Sub Conectar()
        Declaraciones.GLOBAL_Conexion = New Conexion.ConexionSQL
        Declaraciones.GLOBAL_Conexion.Usuario = "UsuarioPrograma"
        Declaraciones.GLOBAL_Conexion.Contrasena = "<CONTRASENA_PROGRAMA>"
        Declaraciones.GLOBAL_Conexion.Configurar(If(Environment.GetEnvironmentVariable("FS_SQLSERVER"), "127.0.0.1"), "forcem2001", False)
        Declaraciones.GLOBAL_IdIdentidad = 1
        Declaraciones.GLOBAL_IdUsuario = 1
        Declaraciones.GLOBAL_IdTipoUsuario = 1
    End Sub

    ''' <summary>SQL text with @p0, @p1... through the stand-in; the first value it returns.</summary>
    Private Shared Function Sql(texto As String, ParamArray valores() As Object) As Object
        Using conexion As SqlConnection = Declaraciones.GLOBAL_Conexion.CogeConexion(), comando As New SqlCommand(texto, conexion)
            For i As Integer = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
            Next
            conexion.Open()
            Return comando.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Insertar(texto As String, ParamArray valores() As Object) As Integer
        Return Convert.ToInt32(Sql(texto & "; SELECT LAST_INSERT_ID()", valores))
    End Function

    ''' <summary>A course of a new plan and action, in state 4 (Ejecutado).</summary>
    Private Shared Function NuevoCurso(codigo As String) As Integer
        Dim plan As Integer = Insertar("INSERT INTO PlanesFormativos (CodigoPlan, Nombre, `IdAño`, TipoPlan) VALUES (@p0, 'Plan de pruebas', 2025, 2)", codigo)
        Dim accion As Integer = Insertar("INSERT INTO AccionesFormativas (IdPlan, Codigo, Denominacion) VALUES (@p0, 'A1', 'Acción de pruebas')", plan)
        Return Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur, FechaInicio) VALUES (@p0, @p1, 4, '2025-03-03')", accion, codigo)
    End Function

    Private Shared Function Miembro(Of T)(objeto As Object, nombre As String) As T
        Return CType(objeto.GetType().GetProperty(nombre, Privado).GetValue(objeto, Nothing), T)
    End Function

    Private Shared Sub Invocar(objeto As Object, metodo As String, ParamArray argumentos() As Object)
        objeto.GetType().GetMethod(metodo, Privado).Invoke(objeto, argumentos)
    End Sub

    ''' <summary>
    ''' Runs the job answering Yes to each question it asks and closing each other message box;
    ''' returns the texts of the boxes that were not questions, so a test fails on an error box.
    ''' </summary>
    Private Shared Function RespondiendoSi(trabajo As Action) As List(Of String)
        Dim mensajes As New List(Of String)
        Using reloj As New Timer With {.Interval = 200}
            AddHandler reloj.Tick, Sub()
                                       For Each caja As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                           Dim si As Button = caja.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Yes")
                                           If si Is Nothing Then
                                               mensajes.Add(caja.Text & ": " & CStr(caja.GetType().GetField("msgbox_text", Privado).GetValue(caja)))
                                               caja.Close()
                                           Else
                                               si.PerformClick()
                                           End If
                                       Next
                                   End Sub
            reloj.Start()
            trabajo()
        End Using
        Return mensajes
    End Function

    ''' <summary>The control form opens with the default course states selected in its filter.</summary>
    <Fact>
    Public Sub ElControlAbreConLosEstadosPorDefectoSeleccionados()
        Conectar()
        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            Application.DoEvents()
            Dim estados = Miembro(Of BrataFen.FiltroCursos)(formulario, "uxFiltroCursos").ListBoxEstado

            Assert.Equal("2,3,4,5,7", ControlUX.CreaListaEnteros(estados, ",", True))
        End Using
    End Sub

    ''' <summary>
    ''' The state chosen for a course document in the course documentation form is saved (a record
    ''' is added for a document that had none), and the detail form that opened it shows it.
    ''' </summary>
    <Fact>
    Public Sub ElEstadoDeUnDocumentoDelCursoSeGuardaYSeVeEnElRegistro()
        Conectar()
        Dim curso As Integer = NuevoCurso("CM1")
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Acta final', 1, @p0)", curso)

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Invocar(detalle, "DocumentacionCurso", Nothing, EventArgs.Empty)
            Dim edicion = Miembro(Of DocumentacionPresencialCursoModiForm)(detalle, "myDocumentacionPresencialCursoModiForm")
            Dim documentos = Miembro(Of DataGridView)(edicion, "uxgrdDocumentos")
            Dim estado = Miembro(Of DataGridViewColumn)(edicion, "uxColumnEstadoDocumentacion")
            documentos.CurrentCell = documentos.Rows.Cast(Of DataGridViewRow).Single(Function(f) CInt(CType(f.DataBoundItem, DataRowView)("iddocumentacionnecesariacurso")) = documento).Cells(estado.Index)
            documentos.BeginEdit(True)
            CType(documentos.EditingControl, ComboBox).SelectedIndex = 3
            documentos.EndEdit()

            Dim mensajes = RespondiendoSi(Sub() Invocar(edicion, "uxbtnGuardar_Click", Nothing, EventArgs.Empty))

            Assert.Empty(mensajes)
            Assert.Equal(3, CInt(Sql("SELECT Recibido FROM DocumentacionRegistro WHERE IdCurso = @p0 AND IdDocumentacion = @p1", curso, documento)))
            Dim cursos = Miembro(Of DataGridView)(detalle, "uxgrdCurso")
            Assert.Equal("3", CStr(cursos.Rows(0).Cells("uxColumnCurso" & documento).Value))
        End Using
    End Sub

End Class
