' Event handlers for a connection-settings form and the member declarations of a main form, both
' nested in ControlUX. The connection form works on a shared DataSet whose "Conexion",
' "ConexionActual", "BaseDatos" and "IdiomaActual" tables hold the settings. The test button
' briefly points the shared global connection at the chosen server and database, runs a stored
' procedure, and then restores the connection. Add and delete change only the "Conexion" rows.
' Save writes the language, the selected Id and the database into the DataSet, persists it through
' Configuracion.Guardar, switches the live connection, and closes the form.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.ComponentModel
Imports System.IO

Imports System.Data.SqlClient

Namespace Comun
Partial Public Class ControlUX

#Region "GalvaraFormConexion"

    Partial Public Class GalvaraFormConexion
        Inherits GalvaraForm

#Region "Atributos"

#End Region

#Region "Métodos"

        Private Sub myButtonProbar_Click(sender As Object, e As EventArgs) Handles myButtonProbar.Click

            ' Only receives the test procedure's rows, which are then discarded; success is judged
            ' solely by whether Fill throws.
            Dim mydatatableresul As New DataTable

            Me.Cursor = Cursors.WaitCursor

            ' Se guarda la base de datos actual para restaurarla después de la prueba.
            Dim sTempBaseDatosActual As String = Declaraciones.GLOBAL_Conexion.BaseDatos

            ' The typed database name goes to the global connection and is also copied into a
            ' one-row "BaseDatos" table. The table is created with a "Valor" column and one empty
            ' row on first use, so Rows(0) below always exists. The Finally block does not roll
            ' back this DataSet copy; myButtonGuardar rewrites it from the text box anyway.
            If myTextBoxBaseDatos IsNot Nothing Then
                Declaraciones.GLOBAL_Conexion.BaseDatos = myTextBoxBaseDatos.Text
                If Not myDataSet.Tables.Contains("BaseDatos") Then
                    myDataSet.Tables.Add("BaseDatos")
                    myDataSet.Tables("BaseDatos").Columns.Add("Valor", GetType(System.String))
                    myDataSet.Tables("BaseDatos").Rows.Add()
                End If
                myDataSet.Tables("BaseDatos").Rows(0)("Valor") = Declaraciones.GLOBAL_Conexion.BaseDatos
            End If

            ' Se guarda el servidor actual para restaurarlo después de la prueba.
            Dim sTempServeActual As String = Declaraciones.GLOBAL_Conexion.Servidor

            ' LCase makes the check case-insensitive, so "LocalDB" or "LOCALDB" both take the
            ' LocalDB path. Any other text is treated as a server name and configured with the
            ' limited-user flag.
            If LCase(myComboBoxConexion.Text) <> "localdb" Then
                Declaraciones.GLOBAL_Conexion.Configurar(myComboBoxConexion.Text, bProbarConUsuarioLimitado)
            Else
                Declaraciones.GLOBAL_Conexion.ConfigurarLocalDB(myComboBoxConexion.Text)
            End If

            ' The connection is fetched only after the configuration above, so the test runs
            ' against the chosen server and database rather than the saved ones.
            mySqlCommand.Connection = Declaraciones.GLOBAL_Conexion.CogeConexion()

            mySqlCommand.CommandType = CommandType.StoredProcedure
            mySqlCommand.CommandText = sProcedimientoPrueba
            ' DataAdapter.Fill opens a closed connection itself and closes it again afterwards, so
            ' no explicit Open/Close is needed here.
            mySqlDataAdapter.SelectCommand = mySqlCommand

            Try

                mySqlDataAdapter.Fill(mydatatableresul)
                ' bSwitch keeps the result of the most recent test: True on success, False on
                ' failure.
                bSwitch = True
                MsgBox("Se ha conectado con el servidor correctamente.", vbInformation, "Información")

            Catch ex As Exception

                ' Si falla la conexión.
                bSwitch = False
                MsgBox("No se ha conseguido conectar con el servidor, compruebe que los datos de conexión son correctos y de que dispone de acceso desde su equipo al servidor.", vbExclamation, "Error de conexión")
            Finally

                ' The Finally block puts the global connection back on the database and server saved above,
                ' whether or not the test succeeded, so testing never switches the live
                ' connection. The same case-insensitive "localdb" check picks which configuration
                ' call to use.
                Declaraciones.GLOBAL_Conexion.BaseDatos = sTempBaseDatosActual
                If LCase(sTempServeActual) <> "localdb" Then
                    Declaraciones.GLOBAL_Conexion.Configurar(sTempServeActual, bProbarConUsuarioLimitado)
                Else
                    Declaraciones.GLOBAL_Conexion.ConfigurarLocalDB(sTempServeActual)
                End If
            End Try

            ' Runs after the Try block, because the Catch branch swallows the connection error.
            Me.Cursor = Cursors.Default

        End Sub


        Private Sub myButtonAnadir_Click(sender As Object, e As EventArgs) Handles myButtonAnadir.Click

            Dim iId As Integer
            Dim sServidor As String
            Dim myDataRow As DataRow

            ' The server name is required; the port is optional and handled below.
            If myTextBoxServidor.Text = String.Empty Then

                MsgBox(
                    "Escriba el nombre del servidor.",
                    vbInformation, "Atención")
                myTextBoxServidor.Focus()
                Exit Sub

            End If

            ' The new Id is one more than the largest existing Id, and 0 when the table is empty.
            ' For example, with Ids 0, 3, 1 the loop sets iId to 1, then 4, and leaves it at 4
            ' because 1 < 4.
            iId = 0

            For Each myDataRow In myDataSet.Tables("Conexion").Rows
                If CInt(myDataRow("Id")) >= iId Then
                    iId = CInt(myDataRow("Id")) + 1
                End If
            Next

            ' A port is appended after a comma, SQL Server's host,port form: server "srv" and port
            ' "1433" give "srv,1433".
            If myTextBoxPuerto.Text = String.Empty Then
                sServidor = myTextBoxServidor.Text
            Else
                sServidor = myTextBoxServidor.Text & "," & myTextBoxPuerto.Text
            End If

            myDataRow = myDataSet.Tables("Conexion").NewRow

            With myDataRow

                .Item("Id") = iId
                .Item("Valor") = sServidor
            End With

            ' The row is added only to the in-memory DataSet; it reaches storage only when
            ' myButtonGuardar calls Configuracion.Guardar.
            myDataSet.Tables("Conexion").Rows.Add(myDataRow)

            MsgBox(
                "Conexión añadida.",
                vbInformation, "Información")
        End Sub

        Private Sub myButtonEliminar_Click(sender As Object, e As EventArgs) Handles myButtonEliminar.Click

            ' Se compara el Id de la conexión seleccionada con el Id de la conexión actual.
            If CInt(myComboBoxConexion.SelectedValue) <> CInt(myDataSet.Tables("ConexionActual").Rows(0).Item("Id")) Then
                ' SelectedIndex is used as a row position in "Conexion", so this relies on the
                ' combo listing the rows in table order. The check above compares Ids, so the
                ' connection marked current in "ConexionActual" can never be deleted.
                myDataSet.Tables("Conexion").Rows(myComboBoxConexion.SelectedIndex).Delete()
            Else
                MsgBox("No puede eliminar la conexión actual.", vbInformation, "Error")
            End If

        End Sub

        ''' <summary>
        ''' When the app's tool container exists, the link opens in the built-in browser tab: that
        ''' tab is made active, the container expanded, and the assigned NavegadorForm navigated.
        ''' Otherwise the system's default handler opens the URL.
        ''' </summary>
        Private Sub myLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles myLinkLabel.LinkClicked

            If Declaraciones.GLOBAL_ContenedorHerramientas IsNot Nothing Then
                Declaraciones.
                    GLOBAL_ContenedorHerramientas.
                    EtiquetaActiva = Declaraciones.GLOBAL_EtiquetaNavegador

                Declaraciones.GLOBAL_ContenedorHerramientas.Desplegado = True

                CType(
                    Declaraciones.GLOBAL_EtiquetaNavegador.FormularioAsignado,
                    NavegadorForm).Navegar("http://www.fabricante.example")

            Else

                Const sURL As String = "http://www.fabricante.example"
                Dim oProcess As New Process
                oProcess.StartInfo.FileName = sURL
                ' UseShellExecute must be True so the URL is opened by its registered handler
                ' instead of being run as an executable file name.
                oProcess.StartInfo.UseShellExecute = True
                oProcess.Start()

            End If

        End Sub

        Private Sub myButtonGuardar_Click(sender As Object, e As EventArgs) Handles myButtonGuardar.Click

            Try
                ' With the multi-process guard on, saving is refused while more than one process
                ' has the name in GLOBAL_ProcesoActual. Exit Sub skips Me.Close, so the form stays
                ' open.
                If Declaraciones.GLOBAL_ImpedirCambiarConfiguracionMultiplesProcesos = True AndAlso
                    System.Diagnostics.Process.GetProcessesByName(
                        Declaraciones.GLOBAL_ProcesoActual).Length > 1 Then

                    MsgBox(
                        "No se puede cambiar la configuración porque hay más de un proceso de" &
                        " esta aplicación abierto.", vbInformation, "Atención")
                    Exit Sub

                Else
                    If Declaraciones.GLOBAL_PermitirEscogerIdiomas Then
                        ' With no language selected (index -1), the neutral language is used. The
                        ' DataSet and the global value are updated together before
                        ' ActualizaIdiomaAplicacion applies the change.
                        If myComboBoxIdioma.SelectedIndex = -1 Then
                            myDataSet.Tables("IdiomaActual").Rows(0)("Valor") = Declaraciones.GLOBAL_IdiomaNeutro
                            Declaraciones.GLOBAL_IdiomaActual = Declaraciones.GLOBAL_IdiomaNeutro
                        Else
                            myDataSet.Tables("IdiomaActual").Rows(0)("Valor") = CStr(myComboBoxIdioma.SelectedItem)
                            Declaraciones.GLOBAL_IdiomaActual = CStr(myComboBoxIdioma.SelectedItem)
                        End If

                        ActualizaIdiomaAplicacion()
                    End If


                    ' Order matters: the DataSet is updated and persisted first, and only then is
                    ' the live connection switched. If Guardar throws, the global connection keeps
                    ' its old settings, yet the form still closes at the end.
                    If myDataSet IsNot Nothing AndAlso myDataSet.Tables.Contains("ConexionActual") Then

                        ' Stores the combo's SelectedValue, the row Id, not its display text; the
                        ' text is used below to configure the connection.
                        myDataSet.Tables("ConexionActual").Rows(0)("Id") = myComboBoxConexion.SelectedValue
                        If myTextBoxBaseDatos IsNot Nothing Then
                            myDataSet.Tables("BaseDatos").Rows(0)("Valor") = myTextBoxBaseDatos.Text
                        End If
                        Configuracion.Guardar(myDataSet)

                        If myTextBoxBaseDatos IsNot Nothing Then
                            Declaraciones.GLOBAL_Conexion.BaseDatos = myTextBoxBaseDatos.Text
                        End If

                        If LCase(myComboBoxConexion.Text) <> "localdb" Then
                            Declaraciones.GLOBAL_Conexion.Configurar(myComboBoxConexion.Text, bProbarConUsuarioLimitado)
                        Else
                            Declaraciones.GLOBAL_Conexion.ConfigurarLocalDB(myComboBoxConexion.Text)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the save path lands here, including one from the language
                ' update. The user is told, the error is logged, and execution falls through to
                ' Me.Close.
                MsgBox("No se ha podido guardar la configuración, " &
                    "puede que no tenga permisos de escritura en la carpeta del programa.",
                    vbInformation, "Atención")
                ControlErrores.Log(ex, Me, False)
            End Try

            Me.Close()

        End Sub

        ''' <summary>
        ''' Closes without calling Configuracion.Guardar, so added or deleted rows and other edits
        ''' are not persisted by this path.
        ''' </summary>
        Private Sub myButtonSalir_Click(sender As Object, e As EventArgs) Handles myButtonSalir.Click

            If MsgBox(
                "No se guardarán los cambios, ¿seguro que desea salir?",
                vbQuestion Or vbYesNo, "Confirmación") = vbYes Then

                Me.Close()

            End If

        End Sub

#End Region 'Métodos

    End Class

#End Region 'GalvaraFormConexion

#Region "GalvaraFormPrincipal"

    Partial Public Class GalvaraFormPrincipal
        Inherits GalvaraForm

#Region "Atributos"

        Public CerrarObligatorio As Boolean
        ' Determina si se usa o no el modo depuración.
        Private bModoDepuracion As Boolean

#End Region ' Atributos

#Region "Propiedades"

        Private WithEvents myBarraVentanasAbiertas As BarraVentanasAbiertas

        Private WithEvents myFileSystemWatcher As FileSystemWatcher

        Private bIntentoActualizacionDetectado As Boolean

        Private WithEvents myGalvaraFormAvisoActualizacionRemoto As GalvaraFormAvisoActualizacionRemoto

        ''' <summary>
        ''' DefaultValue(True) only guides designer serialization and reset; it does not initialise
        ''' bUsarConfiguracionParaCargarImagenFondo, whose starting value is whatever the field
        ''' holds.
        ''' </summary>
        <Browsable(True)>
        <Category("Varios (otros)")>
        <Description("Obtiene o establece si se usará la configuración de la aplicación para cargar la imagen" &
                     " de fondo de pantalla.")>
        <DefaultValue(True)>
        Public Property UsarConfiguracionParaCargarImagenFondo As Boolean
            Get
                Return bUsarConfiguracionParaCargarImagenFondo
            End Get
            Set(
                ByVal value As Boolean)

                bUsarConfiguracionParaCargarImagenFondo = value

            End Set
        End Property

        ''' <summary>
        ''' Each menu property wraps a WithEvents field, so assigning a new item through the setter
        ''' detaches this class's Handles handlers from the old item and attaches them to the new
        ''' one.
        ''' </summary>
        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú principal de la aplicación.")>
        Public Property MenuStrip As MenuStrip
            Get
                Return myMenuStrip
            End Get
            Set(
                ByVal WithValue As MenuStrip)

                myMenuStrip = WithValue
            End Set
        End Property
        Private WithEvents myMenuStrip As MenuStrip

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de cambiar contraseña.")>
        Public Property MenuCambiarContrasena As ToolStripMenuItem
            Get
                Return myMenuCambiarContrasena
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuCambiarContrasena = WithValue
            End Set
        End Property
        Private WithEvents myMenuCambiarContrasena As ToolStripMenuItem

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de salir.")>
        Public Property MenuSalir As ToolStripMenuItem
            Get
                Return myMenuSalir
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuSalir = WithValue
            End Set
        End Property
        Private WithEvents myMenuSalir As ToolStripMenuItem

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de cambiar fondo.")>
        Public Property MenuCambiarFondo As ToolStripMenuItem
            Get
                Return myMenuCambiarFondo
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuCambiarFondo = WithValue
            End Set
        End Property
        Private WithEvents myMenuCambiarFondo As ToolStripMenuItem

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de cascada.")>
        Public Property MenuCascada As ToolStripMenuItem
            Get
                Return myMenuCascada
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuCascada = WithValue
            End Set
        End Property
        Private WithEvents myMenuCascada As ToolStripMenuItem

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de mosaico horizontal.")>
        Public Property MenuMosaicoHorizontal As ToolStripMenuItem
            Get
                Return myMenuMosaicoHorizontal
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuMosaicoHorizontal = WithValue
            End Set
        End Property
        Private WithEvents myMenuMosaicoHorizontal As ToolStripMenuItem

        <Browsable(True)>
        <Category("Varios (controles)")>
        <Description("Obtiene o establece el menú de mosaico vertical.")>
        Public Property MenuMosaicoVertical As ToolStripMenuItem
            Get
                Return myMenuMosaicoVertical
            End Get
            Set(
                ByVal WithValue As ToolStripMenuItem)

                myMenuMosaicoVertical = WithValue
            End Set
        End Property
        Private WithEvents myMenuMosaicoVertical As ToolStripMenuItem

        ''' <summary>
        ''' These WithEvents menu items have no public property, so only code inside the class can
        ''' replace them.
        ''' </summary>
        Private WithEvents myMenuOrdenar As ToolStripMenuItem

        Private WithEvents myMenuConfigurarConexion As ToolStripMenuItem

        Private WithEvents myMenuActualizarPrograma As ToolStripMenuItem
        Private WithEvents myMenuAyudaPrograma As ToolStripMenuItem
        Private WithEvents myMenuAcercaDe As ToolStripMenuItem

        Private WithEvents myMenuGalvara As ToolStripMenuItem

        Private WithEvents myStatusStrip As StatusStrip

        ''' <summary>
        ''' Three status-bar labels; as WithEvents fields they can be bound to Handles methods in
        ''' the class.
        ''' </summary>
        Private WithEvents myStatusLabelServidor As ToolStripStatusLabel
        Private WithEvents myStatusLabelUsuario As ToolStripStatusLabel
        Private WithEvents myStatusLabelAvisos As ToolStripStatusLabel

        Protected WithEvents myFlowLayoutPanel As FlowLayoutPanel

        Protected WithEvents myLabelAyuda As LabelVerticalImagen
        Protected WithEvents myFormularioAyuda As NavegadorForm

        Protected WithEvents myFormularioNavegador As NavegadorForm

        Private WithEvents myContenedorHerramientas As ContenedorHerramientas

        ''' <summary>
        ''' Plain Boolean field, False until set.
        ''' </summary>
        Private bUsandoUsuarioMaestro As Boolean

#End Region ' Propiedades

    End Class

#End Region 'GalvaraFormPrincipal

End Class
End Namespace
