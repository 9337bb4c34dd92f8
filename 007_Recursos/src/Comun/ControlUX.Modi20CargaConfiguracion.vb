Option Strict Off

Imports System.ComponentModel
Imports System.Reflection

Namespace Comun
Partial Public Class ControlUX

	Partial Public Class GalvaraFormModi20
		Inherits ControlUX.GalvaraFormModi

#Region "Declaraciones"

		'Objetos
		Protected iTipoAccesoDatosInterno As TipoAccesoDatosFormulario = ControlUX.TipoAccesoDatosFormulario.Heredar
		Protected iTipoAccesoDatos As TipoAccesoDatosFormulario = ControlUX.TipoAccesoDatosFormulario.Directo
		Dim bAutoCubrir As Boolean = True 'Booleana que indica si tras crearse el formulario hay que cargar los controles escogiendo de forma automática los parámetros de acceso a datos o si habrá que indicárslo manualmente. Para ello se mira si la clave primaria existe como parámetro del procedimiento almacenado principal, sino existe entonces es que se buscarán los datos manualmente.
		Dim bAutoGuardar As Boolean = True 'Booleana que indicará si tras aceptar desde el formulario hay que guardar de forma automática (enviando los datos al procedimiento almacenado de inserción y/o modificación) los datos o si habrá que indicárselo manualmente.
		Dim bCerrarFormularioAlGuardar As Boolean = True 'Booleana que indicará se hay que cerrar el formulario tras guardar los cambios o no
		Dim bPreguntarAlGuardar As Boolean = True 'Booleana que indica cuándo se está insertando un registro antes de guardar si hay que preguntar si está segura que quiere hacerlo (en modificarlo no pregunta porque piensa que el usuario hace click porque quiere modificar el registro).        
		Dim bBorrarDatosDespuesDeGuardar As Boolean = True 'Booleana que indica si cuando se hace click en el botón de guardar se borran los datos introducidos en el formulario y se permite añadir un nuevo registro.

		Dim bFormularioCargado As Boolean = False 'Indicará si el formulario ha sido guardado y si tiene que limpiar los datos.
		Dim sPreguntaGuardar As String = TextoPreguntaGuardar
		Dim bOcultarOpciones As Boolean = False 'desactivado, no están validadas las nuevas barras
		Dim bUsarNuevaBarra As Boolean = False 'desactivado, no están validadas las nuevas barras
		Dim bMostrarImportarDatos As Boolean = False 'desactivado, no están validadas las nuevas barras
		Dim myListControles As New List(Of LabelBase)
		Dim bActivarSeguimientoDeCambios As Boolean = True 'Indicará si tiene que activar el control de cambios en los formularios
		Dim bSeguimientoCambiosGrids As Boolean = True 'Indicará si tiene que activar el control de cambios en los grids
		Dim bSeguimientoCambiosGridsMetodoAlternativo As Boolean = False 'Indicará si se usará el método alternativo del control de cambios de los grids
		Protected bResultadoValidacionFila As Boolean = True

		Protected iOpcionGuardado As Integer = 0
		Private iIdGuardadoAnteriormente As Integer = 0
		Dim bCambiarDescripcion As Boolean = False
		Private myInformacionInformes As New Impresiones.InformacionInformes
		Protected iAnclarArchivosForm As ControlUX.AnclarArchivosForm = ControlUX.AnclarArchivosForm.Desanclado
		Dim bArchivosSiempreVisible As Boolean = True
		Dim bInformesSiempreVisible As Boolean = True
		Dim iTamañoArchivosForm As Integer = 300

		'Programador: la búsqueda de los elementos se hará usando un formulario de búsqueda diferenciado al del control de modificación. Por ejemplo, en el control EmpresasForm se podría hacer búsqueda y para ello exister EmpresasFormBusqueda. Hay que tener en cuenta que éste llamaría al del modificación pero en modo Select.
		'Si el desarrollador quiere crear un módulo de códigos "sencillo", el formulario de búsqueda podría ser el mismo que el de modificación. El control de modificación no sabe con qué objetivo fue lanzado y tendría tres modos de trabajo.
		Private bValidarAuditoria As Boolean = False

#End Region

#Region " Barra de herramientas "
		Protected WithEvents myPictureBoxOpciones As New PictureBoxI
		Protected WithEvents myLabelOpciones As New System.Windows.Forms.Label
		Private WithEvents myToolStripButtonColeccion As New ControlUX.ToolStripButtonColeccion
#End Region

#Region " Propiedades "

		<Browsable(True), Category("Varios (módulo de informes)"), Description("Propiedades necesarias para el funcionamiento del módulo de informes."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
		Public Property InformacionInformes() As Impresiones.InformacionInformes
			Get
				Return myInformacionInformes
			End Get
			Set(ByVal value As Impresiones.InformacionInformes)
				myInformacionInformes = value
			End Set
		End Property

		<Category("Varios"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Browsable(False), Description("Indica el formulario de búsqueda asociado al control.")>
		Public Property FormularioBusqueda() As ControlUX.GalvaraFormBusqueda20
			Get
				Return _FormularioBusqueda
			End Get
			Set(ByVal value As ControlUX.GalvaraFormBusqueda20)
				_FormularioBusqueda = value
			End Set
		End Property

		<DefaultValue(False), Description("Obtiene o establece si se activa la opción de guardar y seguir."), Browsable(True), Category("Varios (guardar)")>
		Public Property GuardarSeguir() As Boolean
			Get
				Return _GuardarSeguir
			End Get
			Set(ByVal value As Boolean)
				_GuardarSeguir = value
			End Set
		End Property

		<Browsable(True), DefaultValue(False), Description("Obtiene o establece si se activa la opción de guardar y duplicar."), Category("Varios (guardar)")>
		Public Property GuardarDuplicar() As Boolean
			Get
				Return _GuardarDuplicar
			End Get
			Set(ByVal value As Boolean)
				_GuardarDuplicar = value
			End Set
		End Property

		<Description("Obtiene o establece si se activa la opción de guardar y nuevo."), DefaultValue(False), Browsable(True), Category("Varios (guardar)")>
		Public Property GuardarNuevo() As Boolean
			Get
				Return _GuardarNuevo
			End Get
			Set(ByVal value As Boolean)
				_GuardarNuevo = value
			End Set
		End Property

		<Category("Varios (guardar)"), DefaultValue(False), Description("Obtiene o establece si se activa la opción de guardar, enviar por correo y salir."), Browsable(True)>
		Public Property GuardarEnviarPorCorreoSalir() As Boolean
			Get
				Return _GuardarEnviarPorCorreoSalir
			End Get
			Set(ByVal value As Boolean)
				_GuardarEnviarPorCorreoSalir = value
			End Set
		End Property

		<Browsable(True), Category("Varios (guardar)"), DefaultValue(False), Description("Obtiene o establece si se activa la opción de guardar, imprimir y salir.")>
		Public Property GuardarImprimirSalir() As Boolean
			Get
				Return _GuardarImprimirSalir
			End Get
			Set(ByVal value As Boolean)
				_GuardarImprimirSalir = value
			End Set
		End Property

		<Category("Varios (guardar)"), DefaultValue(False), Browsable(True), Description("Obtiene o establece si se activa la opción de guardar, visualizar y salir.")>
		Public Property GuardarVisualizarSalir() As Boolean
			Get
				Return _GuardarVisualizarSalir
			End Get
			Set(ByVal value As Boolean)
				_GuardarVisualizarSalir = value
			End Set
		End Property

		<Category("Varios (guardar)"), Browsable(True), Description("Obtiene o establece si al guardar y seguir, se mantiene el formulario o si se vuelve a abrir."), DefaultValue(False)>
		Public Property GuardarSeguirVolverAbrir() As Boolean
			Get
				Return _GuardarSeguirVolverAbrir
			End Get
			Set(ByVal value As Boolean)
				_GuardarSeguirVolverAbrir = value
			End Set
		End Property

		<Description("Obtiene o establece si se validarán los bloqueos de auditorías."), DefaultValue(False), Category("Varios (auditorías)"), Browsable(True)>
		Public Property ValidarAuditoria() As Boolean
			Get
				Return bValidarAuditoria
			End Get
			Set(ByVal value As Boolean)
				bValidarAuditoria = value
			End Set
		End Property

		<Description("Obtiene o establece si el formulario se cerrará cuando el usuario pulse la tecla Esc."), Category("Varios"), DefaultValue(True), Browsable(True)>
		Public Property CerrarFormularioConTeclaEsc() As Boolean
			Get
				Return _CerrarFormularioConTeclaEsc
			End Get
			Set(ByVal value As Boolean)
				_CerrarFormularioConTeclaEsc = value
			End Set
		End Property

		Public Property Alto() As Integer
			Get
				Return _Alto
			End Get
			Set(ByVal value As Integer)
				_Alto = value
			End Set
		End Property

		Public Property Ancho() As Integer
			Get
				Return _Ancho
			End Get
			Set(ByVal value As Integer)
				_Ancho = value
			End Set
		End Property

		Public Property Posicion() As System.Drawing.Point
			Get
				Return _Posicion
			End Get
			Set(ByVal value As System.Drawing.Point)
				_Posicion = value
			End Set
		End Property

		<DefaultValue(True), Category("Varios"), Browsable(True), Description("Obtiene o establece el control error provider asociado al formulario.")>
		Public Property ErrorProvider() As System.Windows.Forms.ErrorProvider
			Get
				Return _ErrorProvider
			End Get
			Set(ByVal value As System.Windows.Forms.ErrorProvider)
				_ErrorProvider = value
			End Set
		End Property

		<DefaultValue(True), Description("Obtiene o establece el control error provider de sugerencias asociado al formulario."), Category("Varios"), Browsable(True)>
		Public Property ErrorProviderSugerencias() As System.Windows.Forms.ErrorProvider
			Get
				Return _ErrorProviderSugerencias
			End Get
			Set(ByVal value As System.Windows.Forms.ErrorProvider)
				_ErrorProviderSugerencias = value
			End Set
		End Property

		<Browsable(False), Description("Obtiene el texto inicial del control.")>
		Public ReadOnly Property DescripcionInicial() As String
			Get
				Return sDescripcionInicial
			End Get
		End Property

		Public ReadOnly Property ImportandoExcel() As Boolean
			Get
				' True only while an import form exists and is in the middle of saving.
				If myExportarExcelForm IsNot Nothing AndAlso myExportarExcelForm.Guardando Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property

		<Description("Obtiene o establece el grid para mostra el numero de registros."), Category("Varios"), Browsable(True), DefaultValue(True)>
		Public Property GridContador() As DataGridView
			Get
				Return myGridContador
			End Get
			Set(ByVal value As DataGridView)
				myGridContador = value
			End Set
		End Property

		<Category("Varios (apariencia)"), Description("Indica los ToolStripButton que salen en acciones."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
		Public Property BotonesAcciones() As ControlUX.ToolStripButtonColeccion
			Get
				Return myToolStripButtonColeccion
			End Get
			Set(ByVal value As ControlUX.ToolStripButtonColeccion)
				myToolStripButtonColeccion = value
			End Set
		End Property

		Public Property NecesarioGuardarManualmente() As Boolean
			Get
				Return _NecesarioGuardarManualmente
			End Get
			Set(ByVal value As Boolean)
				_NecesarioGuardarManualmente = value
			End Set
		End Property
#End Region

		Public Sub New()
			Me.GuardarSeguir = False
			Me.GuardarDuplicar = False
			Me.GuardarNuevo = False
			Me.GuardarEnviarPorCorreoSalir = False
			Me.GuardarImprimirSalir = False
			Me.GuardarVisualizarSalir = False
			Me.GuardarSeguirVolverAbrir = False
			Me.CerrarFormularioConTeclaEsc = True
			Try
				' If this fails, myAssembly stays Nothing.
				myAssembly = System.Reflection.Assembly.GetExecutingAssembly()
			Catch ex As Exception
			End Try
		End Sub

		Private Sub GalvaraFormModi20_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
			' Nothing is loaded at design time.
			If Not GLOBAL_TiempoDiseno Then
				' Lets the form receive key presses before its child controls.
				KeyPreview = True
				Dim myGestorParametros As Datos.GestorParametros
				' The first load builds the options bar, icons and pre-initialisation. A later
				' load only clears the entered data before reloading.
				If Not bFormularioCargado Then
					' Heredar takes the global setting. If the global setting is also Heredar, it
					' falls back to Directo.
					Select Case iTipoAccesoDatosInterno
						Case ControlUX.TipoAccesoDatosFormulario.Heredar
							Select Case GLOBAL_TipoAccesoDatosFormulario
								Case ControlUX.TipoAccesoDatosFormulario.Heredar
									iTipoAccesoDatos = ControlUX.TipoAccesoDatosFormulario.Directo
								Case Else
									iTipoAccesoDatos = GLOBAL_TipoAccesoDatosFormulario
							End Select
						Case ControlUX.TipoAccesoDatosFormulario.Directo
							iTipoAccesoDatos = ControlUX.TipoAccesoDatosFormulario.Directo
						Case ControlUX.TipoAccesoDatosFormulario.Personalizado
							iTipoAccesoDatos = ControlUX.TipoAccesoDatosFormulario.Personalizado
					End Select

					' Id 0 means there is no existing record, so the form opens for insertion.
					If Id = 0 Then
						iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Insercion
					Else
						iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Modificacion
					End If

					' Hiding the save options also hides the exit button. Otherwise the options
					' bar is built only for the old bar outside view mode.
					If bOcultarOpcionesGuardado Then
						If myButtonGuardar IsNot Nothing Then
							myButtonGuardar.Visible = False
						End If
						If myButtonSalir IsNot Nothing Then
							myButtonSalir.Visible = False
						End If
					ElseIf Not bUsarNuevaBarra AndAlso Not ModoVer Then
						CrearBarraOpciones()
					End If

					PreInicializacion()
					CargaIconos(Me)
				Else
					BorrarDatos()
				End If

				Select Case iTipoAccesoDatos
					Case ControlUX.TipoAccesoDatosFormulario.Directo
						myGestorParametros = New Datos.GestorParametros
						' The primary key is always sent under NombreId. CogeParametrosBusqueda
						' can add more parameters before the select runs.
						myGestorParametros.Add(NombreId, Id)
						CogeParametrosBusqueda(myGestorParametros)
						' With no select procedure the table is not loaded and keeps its previous
						' value.
						If ProcSelect <> String.Empty Then
							myDataTable = Datos.Select(ProcSelect, myGestorParametros)
						End If
					Case ControlUX.TipoAccesoDatosFormulario.Personalizado
						' Custom access leaves loading entirely to CargarDatos.
						myDataTable = CargarDatos()
				End Select

				If GLOBAL_TiempoBloqueoDocumentos > 0 Then
					' The global lock time is in minutes and the timer expects milliseconds. For
					' example, 5 minutes becomes 5 * 60000 = 300000 ms.
					Dim dIntervalo As Decimal = GLOBAL_TiempoBloqueoDocumentos * 60000
					myTimer = New System.Windows.Forms.Timer
					myTimer.Interval = CInt(dIntervalo)
					myTimer.Start()
				End If

				' The last modification date and the controls are loaded before the screen size is
				' limited and PostInicializacion runs. This way, derived classes see the filled
				' data.
				CogerUltimaFechaModificacion()
				CargarControlesInterno()
				ControlarResolucion()
				PostInicializacion()
				CargarControles()

				' Controls are locked only when an existing record is opened, not when inserting.
				If iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Modificacion Then
					BloqueoControles()
				End If

				EstablecerTextosBotonesDeGuardarYSalir()
				EstablecerToolTipsBotonesDeGuardarYSalir()
				EstablecerTextoPreguntaGuardar()

				' The original title is captured only once, so later loads keep the first text
				' instead of an already replaced one.
				If Len(sDescripcionInicial) = 0 Then
					sDescripcionInicial = Text
				End If
				CambiarDescripcion()

				' A title such as "Añadir / modificar clientes" becomes "Añadir clientes" on
				' insertion, "Ver clientes" in view mode, or "Modificar clientes" otherwise.
				If InStr(Text, "Añadir / modificar") > 0 Then
					bCambiarDescripcion = True
					If iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Insercion Then
						Text = Replace(Text, "Añadir / modificar", "Añadir")
					ElseIf iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Modificacion Then
						If ModoVer Then
							Text = Replace(Text, "Añadir / modificar", "Ver")
						Else
							Text = Replace(Text, "Añadir / modificar", "Modificar")
						End If
					End If
				End If

				' The change-tracking baseline is taken after all controls are filled, so loaded
				' values do not count as changes. It is skipped in view mode.
				If bActivarSeguimientoDeCambios AndAlso Not ModoVer Then
					GuardarEstadoControles()
				End If

				' Duplicate mode first loads the source record, fills the controls and records the
				' change-tracking baseline from them. Only then does it reset Id to 0 and switch
				' to insertion, so the save inserts a new record with the copied values.
				' myDataTable must be loaded here, because Clear() is called on it.
				If bModoDuplicar Then
					Id = 0
					iTipoAperturaFormularioModificacion = ControlUX.TipoAperturaFormularioModificacion.Insercion
					' Clearing the table after the controls are filled keeps the copied values on
					' screen while dropping the link to the source rows.
					myDataTable.Clear()
					RaiseEvent CambiarEstadoDeRegistrosRelacionados(Me, System.EventArgs.Empty)
				End If

				' The lock baseline is taken after a possible duplicate reset, so it reflects the
				' state the user will actually save.
				If bComprobarBloqueoRegistros Then
					GuardarEstadoInicialValoresBloqueo()
				End If

				' Raised last, once data, title, tracking and lock state are all set.
				RaiseEvent LoadTerminado(Me, System.EventArgs.Empty)
			End If
		End Sub

		Protected Sub CargarConfiguracionInterno()
			Dim sClave As String
			Dim sValor As String
			Dim myGestorParametros As Datos.GestorParametros
			Dim myDataTable As DataTable
			' Any failure here is swallowed, and the form keeps its designer values for these
			' options.
			Try
				'Configuración -- 
				If Datos.IsNullOrNothing(GLOBAL_ConfiguracionFormulario) Then				'en caso de que no este lo cargamos por si acaso (es muy lento)'
					'Datos sobre configuración del formulario
					myGestorParametros = New Datos.GestorParametros
					myGestorParametros.Add("@Formulario", Name)
					myGestorParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
					myGestorParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
					'Seleccionar con Datos.Select
					myDataTable = Datos.Select("up_ConfiguracionFormularios_Select", myGestorParametros)
				Else
					' The shared cached table is filtered only long enough to copy this form's
					' rows with ToTable. The filter is then cleared so that other forms reading
					' the cache see every row.
					GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "Formulario = '" & Name & "'"
					myDataTable = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable
					GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = ""
				End If

				'Configuración --
				For Each myRow As DataRow In myDataTable.Rows
					sClave = Datos.CogeTextoSinNulos(myRow("Clave"))
					sValor = Datos.CogeTextoSinNulos(myRow("Valor"))
					If sClave = "PreguntarAlGuardar" Then
						If myToolStripButtonPreguntarAlGuardar IsNot Nothing Then
							' "1" checks the button and any other number unchecks it. A value that
							' is not numeric throws, and the Catch then ends the loop, so later
							' keys and CargarConfiguracion are skipped.
							If CType(sValor, Integer) = 1 Then
								myToolStripButtonPreguntarAlGuardar.Checked = True
							Else
								myToolStripButtonPreguntarAlGuardar.Checked = False
							End If
						End If
					ElseIf sClave = "MantenerFormulario" Then
						If myToolStripButtonMantenerFormulario IsNot Nothing Then
							If CType(sValor, Integer) = 1 Then
								myToolStripButtonMantenerFormulario.Checked = True
							Else
								myToolStripButtonMantenerFormulario.Checked = False
							End If
						End If
					ElseIf sClave = "MantenerDatos" Then
						' Only a stored 1 changes this button. A 0 leaves whatever state it
						' already has.
						If myToolStripButtonMantenerDatosMarcarTodo IsNot Nothing Then
							If CType(sValor, Integer) = 1 Then
								myToolStripButtonMantenerDatosMarcarTodo.Checked = True
							End If
						End If
					End If
				Next

				CargarConfiguracion(myDataTable)

				' This is called directly so that the options that depend on this button follow
				' the state just restored, even when no CheckedChanged event fired.
				myToolStripButtonMantenerDatosMarcarTodo_CheckedChanged(Me, EventArgs.Empty) 'para controlar opciones de guardar y seguir y/o guardar y nuevo
			Catch myException As System.Exception
			End Try
		End Sub
		''' <summary>
		''' Receives every configuration row for this form, including the base keys already applied
		''' above.
		''' </summary>
		Protected Overridable Sub CargarConfiguracion(ByRef dataTableConfiguracion As DataTable)

		End Sub
		Protected Sub GuardarConfiguracionInterno()
			Try
				'Configuración -- Borrar datos existentes GLOBAL
				Dim myGestorParametros As New Datos.GestorParametros
				myGestorParametros.Add("@Formulario", Name)
				myGestorParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
				myGestorParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
				Datos.Execute("up_ConfiguracionFormularios_Delete", myGestorParametros)

				' IIf gives 1 or 0, which is stored as "1" or "0". This matches the comparison
				' against 1 when loading.
				GuardarElementoConfiguracion("PreguntarAlGuardar", IIf(myToolStripButtonPreguntarAlGuardar.Checked, 1, 0))
				GuardarElementoConfiguracion("MantenerFormulario", IIf(myToolStripButtonMantenerFormulario.Checked, 1, 0))
				GuardarElementoConfiguracion("MantenerDatos", IIf(myToolStripButtonMantenerDatosMarcarTodo.Checked, 1, 0))
				' Runs after the base keys are stored. Overrides can add their own keys with
				' GuardarElementoConfiguracion.
				GuardarConfiguracion()
			Catch exc As Exception
			End Try

		End Sub

		Protected Overridable Sub GuardarConfiguracion()

		End Sub

		''' <summary>
		''' Inserts one key/value row. It relies on the delete in GuardarConfiguracionInterno to
		''' avoid duplicate keys.
		''' </summary>
		Protected Sub GuardarElementoConfiguracion(ByVal clave As String, ByVal valor As String)

			Dim myGestorParametros As New Datos.GestorParametros

			myGestorParametros.Add("@Formulario", Name)
			myGestorParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
			myGestorParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
			myGestorParametros.Add("@Clave", clave)
			myGestorParametros.Add("@Valor", valor)
			Datos.Execute("up_ConfiguracionFormularios_Insert", myGestorParametros)

		End Sub

		Public Overridable Sub ControlarResolucion() 'Control de la resolución de pantalla.

			' The form's MinimumSize is lowered before Height and Width are set, because the form
			' would otherwise hold them at the old minimum. On a screen less than 721 pixels high
			' (e.g. 720) the form is capped at 575 high. On a screen less than 769 pixels high
			' (e.g. 768) it is capped at 623. In both cases the width is capped at 990. Forms
			' already under the height cap are left alone, including their width.
			If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < 721 AndAlso Height > 575 Then
				Me.MinimumSize = New Size(Me.Width, 575)
				Me.Height = 575
				If Me.Width > 990 Then
					Me.MinimumSize = New Size(990, Me.Height)
					Me.Width = 990
				End If
			ElseIf System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < 769 AndAlso Height > 623 Then
				Me.MinimumSize = New Size(Me.Width, 623)
				Me.Height = 623
				If Me.Width > 990 Then
					Me.MinimumSize = New Size(990, Me.Height)
					Me.Width = 990
				End If
			End If

		End Sub

		Private Sub GuardarEstadoControles()
			InicializarEstadoControles()
			' Walks every control under the form, starting from the form itself.
			GuardarEstadoControlesRecursivo(Me)
		End Sub

		Public Sub InicializarEstadoControles()
			' Created on first use only. Existing entries are not cleared here.
			If myListEstadoControl Is Nothing Then myListEstadoControl = New List(Of EstadoControl)
		End Sub
	End Class

End Class
End Namespace
