Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography

Namespace Comun
Public Class Seguridad

#Region "Constantes"

	''' <summary>
	''' Login para logearse con el servicio web.
	''' </summary>
	''' <remarks>Utilizado para acceder al SeguridadSrv.asmx</remarks>
	Friend Const sUsuarioCorrecto As String = "<USUARIO_SERVICIO>"
	''' <summary>
	''' Contraseña para logearse con el servicio web.
	''' </summary>
	''' <remarks>Utilizado para acceder al SeguridadSrv.asmx</remarks>
	Friend Const sContrasenaCorrecto As String = "<CONTRASENA_SERVICIO>"

#End Region

#Region "Cargar Permisos de Seguridad"

	Public Shared Sub CargaMenu(ByRef menu As MenuStrip, Optional ByVal myToolStripSplitButton As ToolStripSplitButton = Nothing)
		Try

			Dim dataRowElementoMenu As DataRow
			Dim menuStripItem As ToolStripMenuItem

			'Ejecutamos y obtenemos los datos para cargar los permisos del menú.
			Select Case GLOBAL_TipoAccesoDatosFormulario
				Case ControlUX.TipoAccesoDatosFormulario.Directo _
				   , ControlUX.TipoAccesoDatosFormulario.Heredar
					Dim g As New Datos.GestorParametros
					g.Add("@IdIdentidad", GLOBAL_IdIdentidad)
					g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
					GLOBAL_SeguridadFormularios = Datos.Select("SeguridadUnificada_Formulario_Select_Completo", g)
				Case ControlUX.TipoAccesoDatosFormulario.Personalizado
					Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
					Dim myReader As StringReader
					Dim myData As DataSet = New DataSet
					Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
					myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
					myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
					' When the web service login fails, the exception goes to the Catch below and
					' closes the application like any other load failure.
					If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then
						myReader = New StringReader(SeguridadSrv.CargaMenu(GLOBAL_IdAplicacion, GLOBAL_IdIdentidad, myLogin))
						myData.ReadXml(myReader)
						GLOBAL_SeguridadFormularios = myData.Tables(0)
					Else
						Throw New Exception("No se pudo loguear en el servicio web al comprobar la seguridad.")
					End If
			End Select

			'Bucle para cargar los elementos primeros del menú.
			For Each tsmi As Object In menu.Items
				If TypeName(tsmi) = "ToolStripMenuItem" Then
					menuStripItem = tsmi
					' Items start hidden. An item with no row in the security table stays hidden,
					' and only Valor = 1 shows it.
					menuStripItem.Visible = False
					'Bucle que busca el elemento en la tabla de seguridad, y si tiene valor 1, lo mostramos.
					For Each dataRowElementoMenu In GLOBAL_SeguridadFormularios.Rows
						' Items match on Name with both sides trimmed. Children are only processed
						' when their parent is shown, so the items under a hidden parent keep
						' their designer visibility.
						If dataRowElementoMenu("Menu").ToString.Trim = menuStripItem.Name.Trim Then
							If CInt(dataRowElementoMenu("Valor")) = 1 Then
								menuStripItem.Visible = True
								'Se llama a la funcion que se encarga de cargar los elementos hijos.
								CargaMenuHijo(menuStripItem, GLOBAL_SeguridadFormularios)
							End If
							' The first row whose Menu matches decides the item, and any later
							' duplicate rows are ignored.
							Exit For
						End If
					Next
				End If
			Next

			'Miramos si el MenuSplitButton tiene hijos y los mostramos según los permisos.
			If myToolStripSplitButton IsNot Nothing Then
				Dim lb_Permitido As Boolean = False
				Dim lb_Permitido1 As Boolean = False
				For Each mytsmi In myToolStripSplitButton.DropDownItems
					If TypeName(mytsmi) = "ToolStripMenuItem" Then
						menuStripItem = mytsmi
						menuStripItem.Visible = False
						' AccessibleName holds the permission key for split-button items. Items
						' without one are always shown, and the key is blanked once it has been
						' read.
						If menuStripItem.AccessibleName IsNot Nothing Then
							'Bucle que busca el elemento en la tabla de seguridad, y si tiene valor 1, lo mostramos.
							For Each dataRowElementoMenu In GLOBAL_SeguridadFormularios.Rows
								If dataRowElementoMenu("Menu").ToString.Trim = menuStripItem.AccessibleName.Trim Then
									If CInt(dataRowElementoMenu("Valor")) = 1 Then
										menuStripItem.Visible = True
										lb_Permitido = True
										lb_Permitido1 = True
									Else
										If Not menuStripItem.Visible Then
											' A denied item also loses its shortcut, so the key
											' combination no longer reaches the hidden item.
											menuStripItem.ShortcutKeys = Keys.None
										End If
									End If
									Exit For
								End If
							Next
							menuStripItem.AccessibleName = ""
						Else
							menuStripItem.Visible = True
							lb_Permitido = True
							lb_Permitido1 = True
							menuStripItem.AccessibleName = ""
						End If
					ElseIf TypeName(mytsmi) = "ToolStripSeparator" Then
						' lb_Permitido records whether any item since the last visible separator
						' was shown. A separator is hidden when the group above it has no visible
						' item, and the flag is reset at each separator that stays visible.
						If Not lb_Permitido Then
							Dim menustripseparador As ToolStripSeparator = mytsmi
							menustripseparador.Visible = False
						Else
							lb_Permitido = False
						End If
					End If
				Next
				' lb_Permitido1 is never reset, so the split button stays visible when at least
				' one drop-down item is shown anywhere in its list.
				myToolStripSplitButton.Visible = lb_Permitido1
			End If


		Catch ex As Exception
			MsgBox(ex.Message)

			'Ocultamos el menú para que el usuario no pueda ver ni acceder.
			MsgBox("No se han podido verificar los permisos del usuario. Quizás el servidor esté saturado, " _
				 & "por favor vuelva a ejecutar el programa pasados unos minutos.", MsgBoxStyle.Information, "Atención")
			Try
				' The menu is hidden first, so it stays hidden even if a later shutdown step
				' fails. Any error in this block is ignored.
				menu.Visible = False
				' The main form is flagged before the application exits, so the close counts as
				' forced.
				DirectCast(GLOBAL_FormularioPrincipalInstancia, ControlUX.GalvaraFormPrincipal).CerrarObligatorio = True
				Application.Exit()
				menu.FindForm.Close()
			Catch

			End Try

		End Try
	End Sub

	Private Shared Sub CargaMenuHijo(ByRef menuPadre As ToolStripMenuItem, ByRef dataTable As DataTable)

		Dim dataRowElementoMenu As DataRow
		Dim menuStripItem As ToolStripMenuItem

		'Bucle para cargar los hijos de los elementos del menú.
		For Each tsmi In menuPadre.DropDownItems
			If TypeName(tsmi) = "ToolStripMenuItem" Then
				menuStripItem = tsmi
				menuStripItem.Visible = False
				'Bucle que busca el elemento en la tabla de seguridad, y si tiene valor 1, lo mostramos.
				For Each dataRowElementoMenu In dataTable.Rows
					If dataRowElementoMenu("Menu").ToString.Trim = menuStripItem.Name.Trim Then
						If CInt(dataRowElementoMenu("Valor")) = 1 Then
							menuStripItem.Visible = True
							'Se llama a la funcion que se encarga de cargar los elementos hijos.
							CargaMenuHijo(menuStripItem, dataTable)
						End If
						Exit For
					End If
				Next
			End If
		Next
	End Sub

	''' <summary>
	''' Has no error handling, so a login or database failure reaches the caller.
	''' </summary>
	Public Shared Sub CargaFormulario(ByRef formulario As ControlUX.GalvaraFormBusqueda)

		' Stays 0 (unrestricted) for access types not listed below.
		Dim iResultado As Integer
		Select Case GLOBAL_TipoAccesoDatosFormulario
			Case ControlUX.TipoAccesoDatosFormulario.Directo _
			   , ControlUX.TipoAccesoDatosFormulario.Heredar
				Dim g As New Datos.GestorParametros
				g.Add("@Resultado", 0, ParameterDirection.Output)
				g.Add("@NombreFormulario", formulario.Name)
				g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
				g.Add("@IdIdentidad", GLOBAL_IdIdentidad)

				' @NombreMenu is only sent when a menu item has been clicked. Otherwise the
				' procedure gets no value for it, while the web service gets an empty string.
				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					g.Add("@NombreMenu", GLOBAL_UltimoElementoMenuAccionado.Name)
				End If
				Datos.Execute("SeguridadUnificada_FormularioEnlace_CompruebaEstado_PorNombreFormulario", g)
				iResultado = CInt(g("@Resultado").Value)

			Case ControlUX.TipoAccesoDatosFormulario.Personalizado
				Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
				Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
				Dim sNombreMenu As String = String.Empty

				myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
				myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad

				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					sNombreMenu = GLOBAL_UltimoElementoMenuAccionado.Name
				End If

				If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then
					iResultado = SeguridadSrv.CargaFormulario(formulario.Name, GLOBAL_IdAplicacion _
															, GLOBAL_IdIdentidad, sNombreMenu, myLogin)
				Else
					Throw New Exception("No se pudo loguear en el servicio web al comprobar la seguridad.")
				End If
		End Select

		' 0 leaves the form unrestricted, 1 makes it read-only and 2 restricts it by operations.
		' Other values up to 255 also leave it unrestricted, while values outside 0..255 make
		' CByte throw.
		Select Case CByte(iResultado)
			Case 0 'No existe, o ha podido acceder
			Case 1 'Solo lectura
				CargaSoloLectura(formulario)
			Case 2 'Por Operaciones
				CargaPorOperaciones(formulario)

		End Select
	End Sub

	''' <summary>
	''' Always reads from the database, whatever the access type. The Seguridad flags keep their
	''' previous values when no row comes back or when any error occurs.
	''' </summary>
	Public Shared Sub CargaFormularioRestricciones(ByRef formulario As ControlUX.GalvaraFormBusqueda)

		Try

			Dim dataRowFormulario As DataRow
			Dim g As New Datos.GestorParametros

			g.Add("@NombreFormulario", formulario.Name)
			g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
			g.Add("@IdIdentidad", GLOBAL_IdIdentidad)

			If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
				g.Add("@NombreMenu", GLOBAL_UltimoElementoMenuAccionado.Name)
			End If

			dataRowFormulario = Datos.SelectRegistro("SeguridadUnificada_FormularioEnlace_Select", g)

			If dataRowFormulario IsNot Nothing Then
				formulario.SeguridadPermitirExportar = CBool(IIf(CInt(dataRowFormulario("PermitirExportar")) = 1, True, False))
				formulario.SeguridadPermitirAgrupados = CBool(IIf(CInt(dataRowFormulario("PermitirAgrupados")) = 1, True, False))
				formulario.SeguridadPermitirInformes = CBool(IIf(CInt(dataRowFormulario("PermitirInformes")) = 1, True, False))
			End If

		Catch

		End Try
	End Sub

	''' <summary>
	''' Comprueba las restricciones que tiene el usuario sobre el formulario entrante por parametro, 
	''' en el modo estandar (Directo, heredar, personalizado).
	''' </summary>
	''' <param name="formulario"></param>
	''' <remarks>"SeguridadUnificada_FormularioEnlace_ControlesSoloLectura"(Directo, heredar) 
	''' o "SeguridadSrv.CargaSoloLectura"(personalizado).
	''' </remarks>
	Private Shared Sub CargaSoloLectura(ByRef formulario As ControlUX.GalvaraFormBusqueda)

		Dim dataTable As DataTable

		Select Case GLOBAL_TipoAccesoDatosFormulario
			Case ControlUX.TipoAccesoDatosFormulario.Directo, ControlUX.TipoAccesoDatosFormulario.Heredar

				Dim g As New Datos.GestorParametros
				g.Add("@NombreFormulario", formulario.Name)
				g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
				g.Add("@IdIdentidad", GLOBAL_IdIdentidad)
				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					g.Add("@NombreMenu", GLOBAL_UltimoElementoMenuAccionado.Name)
				End If
				dataTable = Datos.Select("SeguridadUnificada_FormularioEnlace_ControlesSoloLectura", g)
			Case ControlUX.TipoAccesoDatosFormulario.Personalizado
				Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
				Dim myReader As StringReader
				Dim myData As DataSet = New DataSet
				Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
				Dim sNombreMenu As String = String.Empty
				myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
				myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					sNombreMenu = GLOBAL_UltimoElementoMenuAccionado.Name
				End If
				If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then
					myReader = New StringReader(SeguridadSrv.CargaSoloLectura(formulario.Name, GLOBAL_IdAplicacion, GLOBAL_IdIdentidad, sNombreMenu, myLogin))
					myData.ReadXml(myReader)
					dataTable = myData.Tables(0)
				Else
					Throw New Exception("No se pudo loguear en el servicio web al comprobar la seguridad.")
				End If
			Case Else
				dataTable = Nothing
		End Select

		'Si el resultado no es nulo, preparamos los menus y los controles
		If dataTable IsNot Nothing Then CargaSeguridadControles(formulario, dataTable)

	End Sub

	''' <summary>
	''' Comprueba las restricciones que tiene el usuario sobre el formulario entrante por parametro, 
	''' en el modo estandar (Directo, heredar, personalizado).
	''' </summary>
	''' <param name="formulario"></param>
	''' <remarks>"SeguridadUnificada_FormularioEnlace_ControlesPorOperaciones"(Directo, heredar) 
	''' o "SeguridadSrv.CargaPorOperaciones"(personalizado).
	''' </remarks>
	Private Shared Sub CargaPorOperaciones(ByRef formulario As ControlUX.GalvaraFormBusqueda)

		Dim dataTable As DataTable

		Select Case GLOBAL_TipoAccesoDatosFormulario
			Case ControlUX.TipoAccesoDatosFormulario.Directo, ControlUX.TipoAccesoDatosFormulario.Heredar

				Dim g As New Datos.GestorParametros
				g.Add("@NombreFormulario", formulario.Name)
				g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
				g.Add("@IdIdentidad", GLOBAL_IdIdentidad)
				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					g.Add("@NombreMenu", GLOBAL_UltimoElementoMenuAccionado.Name)
				End If
				dataTable = Datos.Select("SeguridadUnificada_FormularioEnlace_ControlesPorOperaciones", g)
			Case ControlUX.TipoAccesoDatosFormulario.Personalizado
				Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
				Dim myReader As StringReader
				Dim myData As DataSet = New DataSet
				Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
				Dim sNombreMenu As String = String.Empty
				myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
				myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
				If GLOBAL_UltimoElementoMenuAccionado IsNot Nothing Then
					sNombreMenu = GLOBAL_UltimoElementoMenuAccionado.Name
				End If
				If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then
					myReader = New StringReader(SeguridadSrv.CargaPorOperaciones(formulario.Name, GLOBAL_IdAplicacion, GLOBAL_IdIdentidad, sNombreMenu, myLogin))
					myData.ReadXml(myReader)
					dataTable = myData.Tables(0)
				Else
					Throw New Exception("No se pudo loguear en el servicio web al comprobar la seguridad.")
				End If
			Case Else
				dataTable = Nothing
		End Select

		'Si el resultado no es nulo, preparamos los menus y los controles
		If dataTable IsNot Nothing Then CargaSeguridadControles(formulario, dataTable)

	End Sub

	''' <summary>
	''' Prepara el formulario entrante por parametro y oculta los controles visibles y menus, 
	''' segun las restricciones del usuario obtenidas en el DataTable, para el proceso de seguridad estandar.
	''' </summary>
	''' <param name="formulario"></param>
	''' <param name="dataTable"></param>
	Private Shared Sub CargaSeguridadControles(ByRef formulario As ControlUX.GalvaraFormBusqueda, ByRef dataTable As DataTable)
		' In this table a control is allowed when its name appears in the Control column, and
		' there is no Valor check.
		Dim lb_PermitidoPestana As Boolean
		Dim lb_Permitido As Boolean

		'Obtenemos los menuStripItem's que controlan los toolstrip del formulario y en caso de que no 
		'estén permitidos se establecen como ocultos.
		For Each Item In formulario.MenuStrip.Items
			Dim menuStripItem As ToolStripMenuItem = TryCast(Item, ToolStripMenuItem)
			If menuStripItem IsNot Nothing Then
				menuStripItem.Visible = False

				' The Tag of each top menu item must hold the ToolStrip it controls.
				Dim myTlpanel As ToolStrip = DirectCast(menuStripItem.Tag, ToolStrip)

				For Each dataRowElementoMenu As DataRow In dataTable.Rows
					If dataRowElementoMenu("Control").ToString.Trim = myTlpanel.Name.Trim Then
						'Se ha de proseguir mirando si tiene hijos restringidos o no,
						'Si tiene hijos activados, aunque el toolstrip (combo) esté desactivados, se habría de activar
						'Obtenemos los menuStripItem's que controlan los toolstripButton del formulario y en caso de que no 
						'estén permitidos se establecen como ocultos. Además, actualizamos el toolstrip que los contiene.
						lb_Permitido = False
						For Each ItemBoton In menuStripItem.DropDownItems
							Dim menuStripItemBoton As ToolStripMenuItem = TryCast(ItemBoton, ToolStripMenuItem)
							If menuStripItemBoton IsNot Nothing Then
								menuStripItemBoton.Visible = False
								Dim myButton As ToolStripButton = CType(menuStripItemBoton.Tag, ToolStripButton)
								'Iniciamos el bucle que busca el elemento en la tabla de seguridad, y si tiene valor 1, lo mostramos.
								For Each dataRowElemento As DataRow In dataTable.Rows
									If dataRowElemento("Control").ToString.Trim = myButton.Name.Trim Then
										menuStripItemBoton.Visible = True
										lb_Permitido = True
									End If
								Next
							End If
						Next
						'Si alguno de los botones del toolstrip actual son visibles, dejamos visible el menu padre.
						If lb_Permitido Then menuStripItem.Visible = True
					End If
				Next
			End If
		Next

		'El proceso de más abajo lo hemos de hacer por obligación, pues toda vez que preparamos los menuStripItem's 
		'del menú principal, utilizamos el bucle TOP's, y sólo se preparan los TOP's dejando escapar los menuStripItem's
		'del menu contextual propio de la barra de menus. Con el código de abajo solucionamos este listado.
		For Each Item In formulario.MenuContextualBarra.Items
			Dim menuStripItem As ToolStripMenuItem = TryCast(Item, ToolStripMenuItem)
			If menuStripItem IsNot Nothing Then
				'Si no es un toolstrip el control donde detiene la porpiedad visible.
				If Not TypeOf menuStripItem.Tag Is ToolStrip Then
					Continue For
				End If
				menuStripItem.Visible = False

				Dim myTlpanel As ToolStrip = TryCast(menuStripItem.Tag, ToolStrip)
				If myTlpanel IsNot Nothing Then
					For Each dataRowElementoMenu As DataRow In dataTable.Rows
						If dataRowElementoMenu("Control").ToString.Trim = myTlpanel.Name.Trim Then
							menuStripItem.Visible = True
						End If
					Next
				End If
			End If
		Next

		'Obtenemos los toolstripPanel's que controlan los toolstrip(top's) del formulario y en caso de que no 
		'estén permitidos se establecen como ocultos. Además, actualizamos el toolstripPanel que los contiene.
		For Each Item In formulario.ToolStripContainer.TopToolStripPanel.Controls
			Dim myTlpanel As ToolStrip = TryCast(Item, ToolStrip)
			If myTlpanel IsNot Nothing Then
				' These two toolstrips are never hidden up front. They are only shown or not by
				' their own rows.
				If myTlpanel.Name <> "uxToolStripDatos" AndAlso myTlpanel.Name <> "uxToolStripGeneral" Then myTlpanel.Visible = False
				For Each dataRowElementoMenu As DataRow In dataTable.Rows
					If dataRowElementoMenu("Control").ToString.Trim = myTlpanel.Name.Trim Then
						'Se ha de proseguir mirando si tiene hijos restringidos o no,
						'Si tiene hijos activados, aunque el toolstrip (combo) esté desactivados, se habría de activar
						'Obtenemos los toolstripButton's del formulario y en caso de que no 
						'estén permitidos se establecen como ocultos. Además, actualizamos el toolstrip que los contiene.
						lb_Permitido = False
						For Each ItemBoton In myTlpanel.Items
							Dim myButton As ToolStripButton = TryCast(ItemBoton, ToolStripButton)
							If myButton IsNot Nothing Then
								myButton.Visible = False
								For Each dataRowElemento As DataRow In dataTable.Rows
									If dataRowElemento("Control").ToString.Trim = myButton.Name.Trim Then
										myButton.Visible = True
										lb_Permitido = True
									End If
								Next
							End If
						Next
						' As in the menu loop, the toolstrip is shown only when at least one of
						' its buttons is allowed.
						If lb_Permitido Then myTlpanel.Visible = True
					End If
				Next
			End If
		Next

		'Buscamos todos los controles que se encuentran dentro del contenedor del formulario
		For Each myControl In formulario.ToolStripContainer.ContentPanel.Controls
			'Buscamos todos los tabcontrol
			Dim myTabControl As TabControl = TryCast(myControl, TabControl)
			' Tab pages whose name has no matching row are taken out of the TabControl.
			If myTabControl IsNot Nothing Then
				For Each myTabPage As TabPage In myTabControl.TabPages
					For Each dataRowElemento As DataRow In dataTable.Rows
						If dataRowElemento("Control").ToString.Trim = myTabPage.Name.Trim Then
							lb_PermitidoPestana = True
							Exit For
						End If
					Next

					If Not lb_PermitidoPestana Then myTabControl.TabPages.Remove(myTabPage)
					' The flag is cleared so each tab page is judged on its own rows.
					lb_PermitidoPestana = False
				Next
			End If
		Next

	End Sub

	Public Shared Function CogeNombreFormularioPrincipal() As String
		Return "PrincipalForm"
	End Function

	Public Shared Function CogeMenuPrincipal() As MenuStrip
		Return (GLOBAL_MenuStrip)
	End Function

	Public Shared Function CogeEnsambladoEntrada() As Assembly
		Return Assembly.GetEntryAssembly()
	End Function

	Public Shared Function CreaArrayTipos(ByRef ensamblado As Assembly) As Type()
		Return ensamblado.GetTypes()
	End Function

	Public Shared Function CreaArrayMetodos(ByRef tipo As System.Type) As MethodInfo()
		Return tipo.GetMethods()
	End Function

	Public Shared Function CreaArrayMetodos(ByRef arrayTipos As Type(), ByVal tipoFormulario As String) As MethodInfo()
		Dim METODOS_formulario As MethodInfo() = Nothing
		For Each t As Type In arrayTipos
			' When several form types share the name, the last one wins. The result is Nothing
			' when no form type matches.
			If t.IsSubclassOf(GetType(Form)) And t.Name.Trim = tipoFormulario.Trim Then
				METODOS_formulario = t.GetMethods()
			End If
		Next
		Return METODOS_formulario
	End Function

    Public Shared Function GeneradorContrasena(ByVal longitud As Integer) As String
        ' Uses the cryptographic generator rather than Random, one byte per draw.
        Dim rndGen As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim bytAleatorio(0) As Byte
        Dim Nuevo As String = String.Empty

        Dim intNum As Integer
        Dim intCont = 0

        ' Random bytes outside the accepted ranges are thrown away and the loop draws again, so
        ' the result always has exactly longitud characters. Zero or a negative length returns an
        ' empty string.
        Do While intCont < longitud
            rndGen.GetBytes(bytAleatorio)
            intNum = bytAleatorio(0)

            If intNum >= 65 And intNum <= 90 Then 'Si esta entre A y Z 
                Nuevo = Nuevo + (ChrW(intNum))
                intCont = intCont + 1
            ElseIf intNum >= 97 And intNum <= 122 Then 'Si esta entre a y z 
                Nuevo = Nuevo + (ChrW(intNum))
                intCont = intCont + 1
            ElseIf intNum >= 48 And intNum <= 57 Then 'Si esta entre 0 y 9 
                Nuevo = Nuevo + (ChrW(intNum))
                intCont = intCont + 1
            End If
        Loop

        Return Nuevo

    End Function

#End Region

#Region "Compruebas Servicios Extras"

	''' <summary>
	''' Comprueba si el método ha realizado el backup correctamente, en caso de que sea reciente lo considera como valido.
	''' </summary>
	''' <remarks>Es necesario correr el método de nuevo para asegurarnos de que se ha realizado un backup actualizado y que es insertado en la historia de los backup realizados.</remarks>
	Public Shared Sub CompruebaBackup()
		Try


			Dim dataTableControlBackup As DataTable

			'Ejecutamos la consulta.
			Select Case GLOBAL_TipoAccesoDatosFormulario
				Case ControlUX.TipoAccesoDatosFormulario.Directo _
				   , ControlUX.TipoAccesoDatosFormulario.Heredar
					' Passes 1 as @DiasBackup. The web service call passes the same 1.
					dataTableControlBackup = Datos.Select("SeguridadUnificada_CompruebaBackup", "@BaseDatos", GLOBAL_Conexion.BaseDatos, "@DiasBackup", 1)
				Case ControlUX.TipoAccesoDatosFormulario.Personalizado
					Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
					Dim myReader As StringReader
					Dim myData As DataSet = New DataSet
					Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
					myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
					myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
					If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then
						myReader = New StringReader(SeguridadSrv.CompruebaBackup(1, myLogin))
						myData.ReadXml(myReader)
						dataTableControlBackup = myData.Tables(0)
					Else
						' A failed web service login skips the backup check without any message.
						dataTableControlBackup = Nothing
					End If
				Case Else
					dataTableControlBackup = Nothing
			End Select

			'Si el resultado no es nulo, comprobamos los resultados y actuamos en consecuencia
			If dataTableControlBackup IsNot Nothing Then
				' Only the first row is read. An empty table throws, and the Catch below swallows
				' it, so no warning is shown.
				If CInt(dataTableControlBackup.Rows(0)("Error")) = 1 Then
					' Style 48 shows the exclamation icon.
					MsgBox(CStr(dataTableControlBackup.Rows(0)("TextoError")), 48, "Atención")
				End If
			End If

		Catch
		End Try
	End Sub

#End Region

#Region "Compruebas Control de Accesos"

	''' <summary>
	''' Comprueba el log de acceso del usuario a la aplicación, modo estandar.
	''' </summary>
	''' <remarks>"SeguridadUnificada_ControlAcceso_Insert"(Directo, heredar) o "SeguridadSrv.LogControlAcceso"(personalizado).</remarks>
	Public Shared Sub LogControlAcceso()

		Dim ip As IPHostEntry
		Dim myHostName As String = String.Empty
		Dim myIPS As String = String.Empty
		Dim iContador As Integer

		'Comprobamos las ips
		Try
			myHostName = Dns.GetHostName()
			ip = Dns.GetHostEntry(myHostName)
			' Builds a comma-separated list of the host's addresses, e.g. "a,b,c" with no trailing
			' comma. If DNS fails, an empty or partial list is sent.
			For iContador = 0 To ip.AddressList.Length - 1
				myIPS += ip.AddressList(iContador).ToString & ","
			Next
			myIPS = myIPS.TrimEnd(","c)
		Catch
		End Try

		Dim g As Datos.GestorParametros
		Try
			Select Case GLOBAL_TipoAccesoDatosFormulario
				Case ControlUX.TipoAccesoDatosFormulario.Directo _
				   , ControlUX.TipoAccesoDatosFormulario.Heredar
					g = New Datos.GestorParametros
					g.Add("@IdControlAcceso", 0, ParameterDirection.InputOutput)
					g.Add("@IdIdentidad", GLOBAL_IdIdentidad)
					g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
					g.Add("@Ip", myIPS)
					Datos.Execute("SeguridadUnificada_ControlAcceso_Insert", g)
					' The new access id is kept globally. LogControlAccesoActividad logs nothing
					' while it is still 0.
					GLOBAL_IdControlAcceso = CInt(g("@IdControlAcceso").Value)
				Case ControlUX.TipoAccesoDatosFormulario.Personalizado
					Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
					Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
					myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
					myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
					' A failed login leaves GLOBAL_IdControlAcceso unchanged, and no error is
					' raised.
					If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then _
					   GLOBAL_IdControlAcceso = SeguridadSrv.LogControlAcceso(GLOBAL_IdIdentidad, GLOBAL_IdAplicacion, myIPS, myLogin)
			End Select

		Catch
		End Try
	End Sub

	Public Shared Sub LogControlAccesoActividad()
		Try
			'Si se ha ejecutado un menu lo logueamos
			If GLOBAL_IdControlAcceso <> 0 Then
				Select Case GLOBAL_TipoAccesoDatosFormulario
					Case ControlUX.TipoAccesoDatosFormulario.Directo _
					   , ControlUX.TipoAccesoDatosFormulario.Heredar
						Dim g As New Datos.GestorParametros
						g.Add("@IdControlAccesoActividad", 0)
						g.Add("@IdControlAcceso", GLOBAL_IdControlAcceso)
						g.Add("@IdAplicacion", GLOBAL_IdAplicacion)
						' If no menu item has been clicked, this throws. The Catch below swallows
						' it and nothing is logged.
						g.Add("@Menu", GLOBAL_UltimoElementoMenuAccionado.Name)
						Datos.Execute("SeguridadUnificada_ControlAccesoActividad_Insert_PorNombreFormulario", g)
					Case ControlUX.TipoAccesoDatosFormulario.Personalizado
						Dim SeguridadSrv As New com.zalmevia.ellevio.SeguridadSrv
						Dim myLogin As New com.zalmevia.ellevio.SoapHeaderLogin
						myLogin.UsuarioBaseDatosServicioWebSeguridad = GLOBAL_UsuarioBaseDatosServicioWebSeguridad
						myLogin.BaseDatosServicioWebSeguridad = GLOBAL_BaseDatosServicioWebSeguridad
						If SeguridadSrv.Login(sUsuarioCorrecto, sContrasenaCorrecto, myLogin) Then _
						   GLOBAL_IdControlAcceso = SeguridadSrv.LogControlAccesoActividadPorNombreFormulario(GLOBAL_IdControlAcceso, GLOBAL_IdAplicacion, GLOBAL_UltimoElementoMenuAccionado.Name, myLogin)

				End Select
			End If
		Catch
		End Try
	End Sub

#End Region

#Region "Clases"

	Public Class SeguridadManager

		Private myArrayList As ArrayList
		Private myMenuStrip As MenuStrip
		Private myMethodInfoArray As MethodInfo()

		Sub New(ByRef listaElementos As ArrayList, ByRef menuElementos As MenuStrip, ByRef metodosElementos As MethodInfo())
			Me.myArrayList = listaElementos
			Me.myMenuStrip = menuElementos
			Me.myMethodInfoArray = metodosElementos
		End Sub

		Public Sub CogeElementosMenu()
			' Orden is the 1-based position among ToolStripMenuItems at the same level. Separators
			' and other item types are not counted.
			Dim contador As Integer = 1
			Dim elementoMenu As ElementoMenu
			For Each tsmi As Object In myMenuStrip.Items
				If TypeName(tsmi) = "ToolStripMenuItem" Then
					Dim menuStripItem As ToolStripMenuItem = tsmi
					' Root items take ElementoRaiz as parent, which is what EsRaiz compares
					' against.
					elementoMenu = New ElementoMenu(menuStripItem.Name.Trim, menuStripItem.Text.Trim, ElementoMenu.ElementoRaiz, contador)
					myArrayList.Add(elementoMenu)
					CogeElementosHijosMenu(menuStripItem, elementoMenu)
					contador += 1
				End If
			Next
		End Sub

		Private Sub CogeElementosHijosMenu(ByRef menuPadre As ToolStripMenuItem _
										, ByRef elementoPadre As ElementoMenu)
			Dim contador As Integer = 1
			Dim elementoMenu As ElementoMenu
			For Each tsmi In menuPadre.DropDownItems
				If TypeName(tsmi) = "ToolStripMenuItem" Then
					Dim menuStripItem As ToolStripMenuItem = tsmi
					If menuStripItem.OwnerItem IsNot Nothing Then
						' A child is only listed when its OwnerItem name equals the parent's
						' Nombre, both trimmed.
						If menuStripItem.OwnerItem.Name.Trim = elementoPadre.Nombre.Trim Then
							elementoMenu = New ElementoMenu(menuStripItem.Name.Trim, _
														 menuStripItem.Text.Trim, _
														 menuStripItem.OwnerItem.Name.Trim, contador)
							myArrayList.Add(elementoMenu)
							CogeElementosHijosMenu(menuStripItem, elementoMenu)
							contador += 1
						End If
					End If
				End If
			Next
		End Sub

		Public Sub AsignaFormularioAMenu()
			Try
				Dim elementoMenu As ElementoMenu
				Dim myMethodInfo As MethodInfo

				For Each elementoMenu In myArrayList
					For Each myMethodInfo In myMethodInfoArray
						' This matches any method whose name contains "<menu name>_Click", for
						' example both uxMenuA_Click and uxMenuA_Click2.
						If myMethodInfo.Name.Contains(elementoMenu.Nombre.Trim & "_Click") Then
							'En esta variable damos por hecho que la primera es la del formulario. 
							'que es la variable local. Habria que buscar la forma de saber
							'exactamente cual es (recorrer variabels.Name = NombreFormulario mas o menos)...
							If myMethodInfo.GetMethodBody.LocalVariables.Count <> 0 Then
								' The type of the first local variable is taken as the form that
								' the handler opens. When no handler matches, Formulario stays
								' Nothing and TieneFormulario is False.
								elementoMenu.Formulario = myMethodInfo.GetMethodBody.LocalVariables(0).LocalType.Name.Trim
							End If
						End If
					Next
				Next
			Catch ex As Exception
				' Errors are logged and stop the assignment for the remaining elements.
				ControlErrores.LogModulo(ex, Me)
			End Try
		End Sub

	End Class

	Public Class ElementoMenu

		Public Const ElementoRaiz As String = "ElementoRaiz"

		Private sNombre As String
		Private sDescripcion As String
		Private sNombrePadre As String
		Private sFormulario As String
		Private iOrden As Integer

		Public Property Nombre() As String
			Set(ByVal value As String)
				sNombre = value
			End Set
			Get
				Return sNombre
			End Get
		End Property

		Public Property Descripcion() As String
			Set(ByVal value As String)
				sDescripcion = value
			End Set
			Get
				Return sDescripcion
			End Get
		End Property

		Public Property NombrePadre() As String
			Set(ByVal value As String)
				sNombrePadre = value
			End Set
			Get
				Return sNombrePadre
			End Get
		End Property

		Public Property Formulario() As String
			Set(ByVal value As String)
				sFormulario = value
			End Set
			Get
				Return sFormulario
			End Get
		End Property

		Public Property Orden() As Integer
			Set(ByVal value As Integer)
				iOrden = value
			End Set
			Get
				Return iOrden
			End Get
		End Property

		Public ReadOnly Property EsRaiz As Boolean
			Get
				If Me.NombrePadre = ElementoRaiz Then Return True
				Return False
			End Get
		End Property

		Public ReadOnly Property TieneFormulario As Boolean
			Get
				If Me.Formulario IsNot Nothing Then Return True
				Return False
			End Get
		End Property

		''' <summary>
		''' Los menus raiz incluyen este constructor.
		''' </summary>
		''' <param name="nombre"></param>
		''' <param name="descripcion"></param>
		''' <param name="orden"></param>
		''' <remarks>Los menus raiz son los que cuelgan directamente del menús principal.</remarks>
		Sub New(ByVal nombre As String _
			   , ByVal descripcion As String _
			   , ByVal orden As Integer)
			Me.sNombre = nombre
			Me.sDescripcion = descripcion
			Me.iOrden = orden
		End Sub

		''' <summary>
		''' Las menus que no son raiz incluyen este constructor.
		''' </summary>
		''' <param name="nombre"></param>
		''' <param name="descripcion"></param>
		''' <param name="orden"></param>
		''' <param name="nombrePadre"></param>
		''' <remarks>Los menus raiz son los que cuelgan directamente del menús principal.</remarks>
		Sub New(ByVal nombre As String _
			   , ByVal descripcion As String _
			   , ByVal nombrePadre As String _
			   , ByVal orden As Integer)
			Me.sNombre = nombre
			Me.sDescripcion = descripcion
			Me.sNombrePadre = nombrePadre
			Me.iOrden = orden
		End Sub

		''' <summary>
		''' Las menus que no son raiz incluyen este constructor.
		''' </summary>
		''' <param name="nombre"></param>
		''' <param name="descripcion"></param>
		''' <param name="orden"></param>
		''' <param name="nombrePadre"></param>
		''' <param name="formulario"></param>
		''' <remarks>Los menus raiz son los que cuelgan directamente del menús principal.</remarks>
		Sub New(ByVal nombre As String _
			   , ByVal descripcion As String _
			   , ByVal nombrePadre As String _
			   , ByVal formulario As String _
			   , ByVal orden As Integer)
			Me.sNombrePadre = nombrePadre
			Me.sNombre = nombre
			Me.sDescripcion = descripcion
			Me.sFormulario = formulario
			Me.iOrden = orden
		End Sub

		Public Overrides Function ToString() As String
			Return sNombre & " " & _
				 sDescripcion & " " & _
				 sNombrePadre & " " & _
				 sFormulario & " " & _
				 iOrden
		End Function

		<DebuggerStepThrough()>
		Function This() As ElementoMenu
			Return Me
		End Function
	End Class
#End Region

#Region "enumeradores"
	Public Enum TipoComprobacionSeguridad As Integer
		Directo = 0
		ServicioWeb = 1
	End Enum
#End Region

End Class
End Namespace
