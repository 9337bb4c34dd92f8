Imports Recursos.Declaraciones
Imports Recursos.Controles
Imports Recursos.Comun

Namespace Comun
    Partial Public Class ControlUX

        Partial Public Class GalvaraFormModi20
            Inherits GalvaraFormModi

#Region "Métodos y funciones virtuales para ser implementadas en clases heredadas"

            ''' <summary>
            ''' Método recursivo que añade al gestor de enlaces los enlaces de los controles
            ''' que se guardan automáticamente (implementan IControlModificacion).
            ''' </summary>
            ''' <param name="enlaces"></param>
            ''' <param name="control"></param>
            ''' <remarks></remarks>
            Private Sub AgregarEnlacesControles(ByRef enlaces As Datos.GestorEnlaces, ByRef control As Control)
                Dim ControlModificacion As ControlUX.IControlModificacion
                Dim subControl As Control
                Dim EnlaceControl As Datos.Enlace
                ' Recursion stops at an auto-saving control, so its children are never visited.
                ' Any other control, including an IControlModificacion without AutoGuardar, is
                ' treated as a container.
                For Each subControl In control.Controls
                    ControlModificacion = TryCast(subControl, ControlUX.IControlModificacion)
                    If ControlModificacion IsNot Nothing AndAlso ControlModificacion.AutoGuardar Then
                        For Each EnlaceControl In ControlModificacion.Enlaces.Values
                            ' The manager gets the result of Clonar, not the control's own link
                            ' objects.
                            enlaces.Add(EnlaceControl.Clonar())
                        Next
                    Else
                        AgregarEnlacesControles(enlaces, subControl)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Accion que hay que realizar sobre la tabla principal de este formulario, si es insert o un update.
            ''' </summary>
            ''' <param name="enlaces"></param>
            ''' <remarks></remarks>
            Public Overridable Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
            End Sub

            ''' <summary>
            ''' Guardado de la tabla principal cuando el formulario accede a los datos de forma
            ''' personalizada (TipoAccesoDatosFormulario.Personalizado), sin gestor de enlaces.
            ''' </summary>
            Public Overridable Sub GuardarDatos()
            End Sub

            ''' <summary>
            ''' Acciones que hay que realizar después de guardar los datos principales de este formulario
            ''' en otros formularios, según la tabla que sea, o acciones que haya que hacer como, por ejemplo,
            ''' crear el asiento contable de una factura, etc...
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub GuardarOtrosDatos()
            End Sub

            ''' <summary>
            ''' Diferentes acciones que realizar una vez guardados los datos, tanto los principales de este formulario, como los de sus
            ''' documentos adicionales asignados, como la apertura de otro formulariode modificación, o cualquier otra acción 
            ''' no relacionada con la que se quiera realizar.
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub FinalizarGuardado()
                ' Subscribers are notified before any follow-up action, including the ones that
                ' close the form.
                OnFinGuardado()
                ' iOpcionGuardado is set by the save button handlers before LlamadaGuardar and
                ' decides what happens once the data is saved.
                Select Case iOpcionGuardado
                    Case 0 'Guardar
                        ' The form only stays open for another record when it was inserting and is
                        ' not set to close on save. Every other case closes it.
                        If iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion AndAlso Me.bCerrarFormularioAlGuardar = False Then
                            'Por si volvemos a insertar nuevos registros, borramos lo anterior que hubiese.
                            myDataTable.Rows.Clear()
                            If bBorrarDatosDespuesDeGuardar Then
                                BorrarDatos()
                            End If
                            ' Id 0 makes the next save an insert rather than an update of the
                            ' record just saved.
                            Id = 0
                            RaiseEvent SiguienteRegistro(Me, EventArgs.Empty)
                            ' With CerrarObligatorio False, closing the form still asks about
                            ' unsaved changes.
                            CerrarObligatorio = False
                        Else
                            Close()
                        End If
                    Case 1 'Guardar y seguir
                        ' Reopening needs FormularioBusqueda to be set, because the new form comes
                        ' from CogeFormularioAccion.
                        If GuardarSeguirVolverAbrir Then 'Cerramos y volvemos abrir.
                            Dim FormModific As GalvaraFormModi20
                            FormModific = FormularioBusqueda.CogeFormularioAccion(TipoAccionEstandarFormulario.Modificar)
                            ' The settings and Id are copied before Show so the new form loads the
                            ' saved record with the same files, reports and search form.
                            FormModific.InformacionArchivos = Me.InformacionArchivos
                            FormModific.FormularioBusqueda = Me.FormularioBusqueda
                            FormModific.InformacionInformes = Me.InformacionInformes
                            FormModific.Id = Id
                            Me.Cursor = Cursors.AppStarting
                            FormModific.MdiParent = GLOBAL_FormularioPrincipalInstancia
                            FormModific.Show()
                            Me.Cursor = Cursors.Default
                            Close()
                        Else
                            ' The record now exists, so later saves on this form run as
                            ' modifications.
                            iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Modificacion
                            BloqueoControles()
                            CerrarObligatorio = False
                        End If
                    Case 2 'Guardar y duplicar
                        ' For a duplicate, the control values stay on screen while Id goes to 0
                        ' and the mode goes to Insercion. The next save inserts a copy.
                        ModoDuplicar = True
                        Id = 0
                        iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion
                        BloqueoControles()
                        myDataTable.Clear()
                        RaiseEvent CambiarEstadoDeRegistrosRelacionados(Me, EventArgs.Empty)
                        CerrarObligatorio = False
                    Case 3 'Guardar y nuevo
                        If GuardarSeguirVolverAbrir Then 'Cerramos y volvemos abrir.
                            Dim FormModific As GalvaraFormModi20
                            FormModific = FormularioBusqueda.CogeFormularioAccion(TipoAccionEstandarFormulario.Modificar)
                            FormModific.InformacionArchivos = Me.InformacionArchivos
                            FormModific.FormularioBusqueda = Me.FormularioBusqueda
                            FormModific.InformacionInformes = Me.InformacionInformes
                            ' Id 0 opens the new form as an empty insertion.
                            FormModific.Id = 0
                            Me.Cursor = Cursors.AppStarting
                            FormModific.MdiParent = GLOBAL_FormularioPrincipalInstancia
                            FormModific.Show()
                            Me.Cursor = Cursors.Default
                            Close()
                        Else
                            iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion
                            BloqueoControles()
                            'Por si volvemos a insertar nuevos registros, borramos lo anterior que hubiese.
                            myDataTable.Rows.Clear()
                            ' This clears the remembered id and the file toolbar so labels and
                            ' attachments no longer point to the previous record.
                            iIdGuardadoAnteriormente = 0
                            ActualizarToolStripArchivos(0)
                            BorrarDatos()
                            Id = 0
                            RaiseEvent SiguienteRegistro(Me, EventArgs.Empty)
                            CerrarObligatorio = False
                        End If
                    Case 4 'Guardar y enviar por email y salir.
                        ' The report panel takes the current Id here, before Close, so the report
                        ' is of the record just saved.
                        IniciarPanelInformes()
                        myPanelInformes.EnviarPorCorreo(Nothing, Nothing)
                        Close()
                    Case 5 'Guardar e imprimir y salir.
                        IniciarPanelInformes()
                        myPanelInformes.Imprimir(Nothing, Nothing)
                        Close()
                    Case 6 'Guardar y visualizar y salir.
                        IniciarPanelInformes()
                        myPanelInformes.Visualizar(Nothing, Nothing)
                        Close()
                End Select
                ' Reset so that the next save, unless a button says otherwise, behaves as a plain
                ' save.
                iOpcionGuardado = 0
            End Sub


            Private Sub ImprimirEtiquetas()
                If myPanelArchivosAsignados Is Nothing Then
                    InicializarPanelArchivosAsignados()
                End If

                'Buscamos los archivos para imprimir el código de barras, de su archivo principal, o con descripción.
                myPanelArchivosAsignados.CadenaIdsPropietarios = CStr(IIf(Id = 0, iIdGuardadoAnteriormente, Id))
                myPanelArchivosAsignados.NombreIdRegistro = myInformacionArchivos.NombreValorModuloArchivos
                myPanelArchivosAsignados.FormularioBusqueda = Me.FormularioBusqueda


                'Buscamos la descripción (si lo hay) que pondremos también, aunque el código de barras no aporte información redundante.
                'En esta descripción se pueden enlazar campos (entre paréntesis cuadrados), por ejemplo, [IdArchivo]-[Denominacion]-[Matricula].
                If CStr(Datos.IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) <> String.Empty AndAlso Not (myDataTable Is Nothing) AndAlso myDataTable.Rows.Count > 0 Then
                    Dim Tabla As DataTable = Datos.Select(ProcSelect, NombreId, Id)
                    If Tabla IsNot Nothing AndAlso Tabla.Rows.Count > 0 Then
                        ' The description is read from the first row, in the column named by
                        ' NombreMostrarModuloArchivos. A null value becomes an empty string.
                        myPanelArchivosAsignados.CadenaDescripcion = CStr(Datos.IsNullOrNothing(Tabla.Rows(0).Item(myInformacionArchivos.NombreMostrarModuloArchivos), ""))
                    Else
                        myPanelArchivosAsignados.CadenaDescripcion = String.Empty
                    End If
                Else
                    myPanelArchivosAsignados.CadenaDescripcion = String.Empty
                End If

                'Imprimimos el código de barras con descripción.
                myPanelArchivosAsignados.ImprimirCodigoBarras()

            End Sub

            ''' <summary>
            '''Evento de salida para indicar que se ha pasado al siguiente registro. En este formulario se utiliza para proteger
            ''' el borrado de datos del usuario. Ver método QueryUnload.
            ''' </summary>
            ''' 
            Public Sub OnSiguienteRegistro()
                ' Handlers use this event to protect the user's data from being cleared. See
                ' QueryUnload.
                RaiseEvent SiguienteRegistro(Me, New System.EventArgs)
            End Sub

            ''' <summary>
            ''' Borra los datos de los controles existentes en el formulario
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub BorrarDatos()
                ' The form's own child controls are walked, and the form itself is never cleared.
                BorrarDatosControles(Me)
            End Sub

            ''' <summary>
            ''' Comprueba si el registro actual está bloqueado o no.
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overridable Function ComprobarBloqueo() As Boolean

                ' Raised first so handlers can set the lock date control, company combo or company
                ' id before they are read below.
                RaiseEvent ValoresBloqueoNecesitados(Me, EventArgs.Empty)

                'Tenemos que tener puesto un control de fecha, necesario para comprobar el bloqueo.
                If myLabelDateFechaBloqueo Is Nothing Then
                    Throw New Exception("El control de fecha es requerido para comprobar el bloqueo de registros.")
                End If

                Dim bSociedadNoCubierta As Boolean
                Dim Bloqueado As Boolean
                Dim Parametros As Datos.GestorParametros
                Dim TextoSociedadNoCubierta As String = String.Empty

                ' For an existing record, the lock is checked twice: first with the company and
                ' date loaded when the form opened, then with the values now on screen. Moving a
                ' record out of a locked period is blocked, and so is moving it into one.
                If iTipoAperturaFormularioModificacion <> TipoAperturaFormularioModificacion.Insercion Then
                    Parametros = New Datos.GestorParametros

                    'Primero buscamos por los datos de bloqueo que había cuando se recuperaron los datos (la apertura de este formulario).
                    If myLabelComboIdSociedadBloqueo IsNot Nothing OrElse iIdSociedadBloqueo <> 0 Then
                        ' If the form uses a company but none was loaded on opening, the record
                        ' counts as blocked without asking the database.
                        If iIdSociedadBloqueoInicial.HasValue Then
                            Parametros.Add("@IdSociedad", iIdSociedadBloqueoInicial)
                        Else
                            bSociedadNoCubierta = True
                        End If
                    End If
                    If dFechaBloqueoInicial.HasValue Then
                        Parametros.Add("@Fecha", dFechaBloqueoInicial.Value)
                    Else
                        Parametros.Add("@Fecha", DBNull.Value)
                    End If
                    Parametros.Add("@IdUsuario", GLOBAL_IdUsuario)
                    Parametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                    ' This first check always sends action Modificar, whatever the opening mode. The
                    ' second check below derives its code from the opening mode instead.
                    Parametros.Add("@TipoAccion", CInt(TipoAccionEstandarFormulario.Modificar))

                    If Not bSociedadNoCubierta Then
                        Dim Tb As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", Parametros)
                        ' Rows(0) assumes up_BloqueosRegistros_Comprobar returns at least one row.
                        ' An empty result throws here.
                        If CInt(Tb.Rows.Item(0).Item("Bloqueado")) = 1 Then
                            TextoSociedadNoCubierta = CStr(Tb.Rows.Item(0).Item("Descripcion"))
                            Bloqueado = True
                        End If
                    Else
                        TextoSociedadNoCubierta = "La sociedad no estaba cubierta cuando se abrió el formulario."
                        Bloqueado = True
                    End If
                    ' This resets the flag so the second check decides company coverage only from
                    ' the current values.
                    bSociedadNoCubierta = False
                End If


                Parametros = New Datos.GestorParametros
                'Comprobamos con los datos de este formulario descubriendo los controles.
                If myLabelComboIdSociedadBloqueo IsNot Nothing OrElse iIdSociedadBloqueo <> 0 Then
                    If myLabelComboIdSociedadBloqueo IsNot Nothing Then
                        ' A company combo with nothing selected makes the record blocked, with no
                        ' database call.
                        If myLabelComboIdSociedadBloqueo.ComboBox.SelectedIndex = -1 Then
                            bSociedadNoCubierta = True
                        Else
                            Parametros.Add("@IdSociedad", myLabelComboIdSociedadBloqueo.Valor)
                        End If
                    Else
                        ' A fixed company id of 0 also counts as not covered, so the record is
                        ' blocked.
                        If iIdSociedadBloqueo = 0 Then
                            bSociedadNoCubierta = True
                        Else
                            Parametros.Add("@IdSociedad", iIdSociedadBloqueo)
                        End If
                    End If
                End If
                ' An unchecked date is sent as DBNull rather than the control's value.
                If myLabelDateFechaBloqueo.DateChecked Then
                    Parametros.Add("@Fecha", myLabelDateFechaBloqueo.Valor)
                Else
                    Parametros.Add("@Fecha", DBNull.Value)
                End If
                Parametros.Add("@IdUsuario", GLOBAL_IdUsuario)
                Parametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                Parametros.Add("@TipoAccion", CInt(IIf(iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion, TipoAccionEstandarFormulario.Nuevo, TipoAccionEstandarFormulario.Modificar)))

                If Not bSociedadNoCubierta Then
                    Dim Tb As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", Parametros)
                    If CInt(Tb.Rows.Item(0).Item("Bloqueado")) = 1 Then
                        ' Messages from both checks are joined with a line break, so the user sees
                        ' every reason in a single box.
                        If TextoSociedadNoCubierta <> String.Empty Then
                            TextoSociedadNoCubierta = TextoSociedadNoCubierta & vbCrLf
                        End If
                        TextoSociedadNoCubierta = TextoSociedadNoCubierta & CStr(Tb.Rows.Item(0).Item("Descripcion"))
                        Bloqueado = True
                    End If
                Else
                    If TextoSociedadNoCubierta <> String.Empty Then
                        TextoSociedadNoCubierta = TextoSociedadNoCubierta & vbCrLf
                    End If
                    TextoSociedadNoCubierta = TextoSociedadNoCubierta & "La sociedad no está cubierta."
                    Bloqueado = True
                End If

                If Bloqueado Then
                    MsgBox(TextoSociedadNoCubierta, vbInformation, "Bloqueo de registros")
                End If

                ' The result is True if either check blocked. The message box has already been
                ' shown when this returns.
                Return Bloqueado
            End Function

            ''' <summary>
            ''' Comprueba el bloqueo para determinados valores introducidos.
            ''' </summary>
            ''' <param name="dFecha"></param>
            ''' <param name="idSociedad"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overridable Function ComprobarBloqueo(ByVal dFecha As System.Nullable(Of Date), ByVal idSociedad As System.Nullable(Of Integer), ByVal mostrarMensaje As Boolean) As Boolean

                ' Unlike the overload above, a missing company or date here is sent as DBNull
                ' instead of counting as not covered. No date control is required.
                RaiseEvent ValoresBloqueoNecesitados(Me, EventArgs.Empty)

                Dim Bloqueado As Boolean
                Dim Parametros As Datos.GestorParametros
                Dim TextoSociedadNoCubierta As String = String.Empty

                Parametros = New Datos.GestorParametros
                'Comprobamos con los datos de este formulario descubriendo los controles.
                If idSociedad.HasValue Then
                    Parametros.Add("@IdSociedad", idSociedad)
                Else
                    Parametros.Add("@IdSociedad", DBNull.Value)
                End If

                If dFecha.HasValue Then
                    Parametros.Add("@Fecha", dFecha)
                Else
                    Parametros.Add("@Fecha", DBNull.Value)
                End If
                Parametros.Add("@IdUsuario", GLOBAL_IdUsuario)
                Parametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                Parametros.Add("@TipoAccion", CInt(IIf(iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion, TipoAccionEstandarFormulario.Nuevo, TipoAccionEstandarFormulario.Modificar)))


                Dim Tb As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", Parametros)
                If CInt(Tb.Rows.Item(0).Item("Bloqueado")) = 1 Then
                    TextoSociedadNoCubierta = CStr(Tb.Rows.Item(0).Item("Descripcion"))
                    Bloqueado = True
                End If

                ' The message is optional so callers can check silently. The result does not
                ' depend on mostrarMensaje.
                If Bloqueado Then
                    If mostrarMensaje Then
                        MsgBox(TextoSociedadNoCubierta, vbInformation, "Bloqueo de registros")
                    End If
                End If

                Return Bloqueado
            End Function
#End Region

#Region "Métodos de la clase base"

            ''' <summary>
            ''' Método recursivo para borrar los valores de los controles
            ''' que sean controles que se borran (implementan IControlBorrable).
            ''' </summary>
            ''' <param name="control">Es el control del cual borrará todos
            ''' los valores de controles que haya por debajo de él en la jerarquía
            ''' de controles del formulario.</param>
            ''' <remarks>
            ''' Ojo porque en la llamada, la primera vez, se hará a cada subcontrol
            ''' del form, no al form en sí.
            ''' </remarks>
            Private Sub BorrarDatosControles(ByRef control As Control)
                Dim Controlborrable As ControlUX.IControlBorrable
                Dim ControlMantenerDatos As ControlUX.IControlMantenerDatos
                Dim subControl As Control
                ' A control that implements IControlBorrable is cleared as a whole and its
                ' children are not visited. Any other control is searched as a container.
                For Each subControl In control.Controls
                    Controlborrable = TryCast(subControl, ControlUX.IControlBorrable)
                    If Controlborrable IsNot Nothing Then
                        'Hay algunos controles IControlBorrables que no hace falta que se borren, son los de pantalla no de datos.
                        ControlMantenerDatos = TryCast(subControl, ControlUX.IControlMantenerDatos)
                        ' A value is kept only when the control implements IControlMantenerDatos,
                        ' IgnorarMantenerDatos is False and MantenerDatosParaSiguienteRegistro is
                        ' True.
                        If Not (ControlMantenerDatos Is Nothing) AndAlso Not ControlMantenerDatos.IgnorarMantenerDatos AndAlso ControlMantenerDatos.MantenerDatosParaSiguienteRegistro Then
                            'Le dejamos el valor
                        Else
                            'Aquí dejamos en el estado inicial todos los que sean borrables.
                            Controlborrable.BorrarValor()
                        End If
                    Else
                        BorrarDatosControles(subControl)
                    End If
                Next
            End Sub

#End Region

#Region "Métodos base no virtuales"
            ''' <summary>
            ''' Evento disparado cuando ya se ha mostrado el formulario. Es vital para detectar el uso del bloqueo de documentos.
            ''' </summary>
            Private Sub GalvaraFormModi20_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
                ' This is the same as bUsarNuevaBarra OrElse Not bOcultarOpcionesGuardado. The
                ' configuration is skipped only for the old bar with its save options hidden.
                If bUsarNuevaBarra OrElse (bUsarNuevaBarra = False AndAlso Me.bOcultarOpcionesGuardado = False) Then
                    CargarConfiguracionInterno()
                End If

                If GLOBAL_UsoBloqueoDocumentos OrElse GLOBAL_UsoActividadDocumentos Then
                    ' If the document lock cannot be taken, both save buttons are disabled and the
                    ' form can only be viewed.
                    If UsoBloqueoDocumento AndAlso Not ComprobarBloqueoDocumento() Then
                        Me.myToolStripButtonGuardar.Enabled = False
                        Me.myToolStripSplitButtonGuardar.Enabled = False
                    End If
                End If
            End Sub

            Private Sub GalvaraFormModi20_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
                ' The confirmation only appears when closing is not forced, the form is not in
                ' view mode, change tracking is on and a change was detected. Answering No cancels
                ' the close.
                If Not CerrarObligatorio AndAlso Not ModoVer AndAlso bActivarSeguimientoDeCambios AndAlso bModificacionDetectada AndAlso (MsgBox(ControlUX.CogerRecurso("PreguntaSalirSinGuardarDatos", "¿Salir sin guardar los cambios?", GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmación") = MsgBoxResult.No) Then
                    e.Cancel = True
                End If

                ' The search form is closed only if this close goes ahead, it is set to close, and
                ' this is the last modify form open from it (counter 1).
                If Not e.Cancel AndAlso FormularioBusqueda IsNot Nothing AndAlso FormularioBusqueda.CerrarFormularioBusqueda AndAlso FormularioBusqueda.iContadorFormulariosModi = 1 Then
                    FormularioBusqueda.Close()
                    FormularioBusqueda.Dispose()
                    FormularioBusqueda = Nothing
                End If
            End Sub

            ''' <summary>
            ''' Si no está iniciado, crea la instancia en memoria del objeto PanelInformes y lo inicia.
            ''' </summary>
            ''' <remarks>
            ''' Estas opciones del menú no hay que guardarlas en el Registry,
            ''' ya que se activan automáticamente cuando en el RecursosGalvara se
            ''' pone la propiedad del formulario con el nombre del mismo o se pasa por
            ''' argumento del método.
            ''' </remarks>
            Private Sub IniciarPanelInformes()
                ' The panel is created once, added to the form and kept hidden. Later calls reuse
                ' it.
                If myPanelInformes Is Nothing Then
                    myPanelInformes = New PanelInformes
                    Me.Controls.Add(myPanelInformes)
                    myPanelInformes.Show()
                    myPanelInformes.Visible = False
                End If
                ' These properties are refreshed on every call so the panel always uses the
                ' current record and data.
                myPanelInformes.IdRegistro = Me.Id
                myPanelInformes.NombreIdRegistro = Me.NombreIdRegistro
                myPanelInformes.IdTipoPropietarioArchivos = myInformacionArchivos.IdTipoPropietario
                myPanelInformes.MostrarConfigurarDestinatarios = myInformacionInformes.MostrarConfigurarDestinatarios
                myPanelInformes.myInformacionInformes = myInformacionInformes
                myPanelInformes.DataTableElementosOrigen = myDataTable
                myPanelInformes.FormularioBusqueda = Me.FormularioBusqueda
            End Sub

            ''' <summary>
            ''' Por defecto bloquea el control de navegación porque se utiliza
            ''' una forma de guardar diferente para la primera vez que se
            ''' guarda el registro y para el resto de veces
            ''' </summary>
            Public Overridable Sub BloqueoControles()
            End Sub

            ''' <summary>
            ''' Indica que vamos a utilizar la herramienta con opciones de guardado
            ''' </summary>
            ''' <param name="habilitar">Si se deben habilitar las opciones de guardado</param>
            Public Sub HabilitarModoGuardarConOpciones(ByVal habilitar As Boolean)
                ' Exactly one of the two save buttons is visible. Each is skipped when it does not
                ' exist.
                If Not Me.myToolStripButtonGuardar Is Nothing Then
                    Me.myToolStripButtonGuardar.Visible = Not habilitar
                End If
                If Not Me.myToolStripSplitButtonGuardar Is Nothing Then
                    Me.myToolStripSplitButtonGuardar.Visible = habilitar
                End If
            End Sub

            Private myErrorProviderAuditorias As New ErrorProvider

            Private Sub LiberarErrorProviderAuditorias(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
                myErrorProviderAuditorias.Dispose()
            End Sub

            Public Function ValidacionAuditorias() As Boolean

                ' Objeto errorProvider
                Dim MyErrorProvider As ErrorProvider = myErrorProviderAuditorias
                MyErrorProvider.Clear()
                Dim Respuesta As String
                Dim bRespuestaValidacion As Boolean = True
                Dim myControl As Control

                ' Hemos realizado una comprobación, y por ahora solo realizamos validaciones con expresiones regulares.
                If bValidarAuditoria = False Then
                    ' Salimos de la función y no hacemos nada más.
                    Return bRespuestaValidacion
                End If

                ' Obtenemos de la tabla de Auditorias las validaciones que hay que realizar.
                Dim t As DataTable = Datos.Select("up_Auditorias_Select", _
                                                  "@NombreFormulario", Me.Name, _
                                                  "@IdTipoAuditoria", 445)

                If Not t Is Nothing AndAlso t.Rows.Count > 0 Then

                    For Each MiRow As DataRow In t.Rows

                        ' Buscamos el control en el formulario
                        myControl = BuscarControl(CStr(Datos.IsNullOrNothing(MiRow.Item("NombreControl"), "")), Me)

                        ' A rule whose control is not found on the form is skipped, so it never
                        ' fails validation.
                        If Not IsNothing(myControl) Then

                            ' Identificar el tipo de control.
                            Dim NombreTipo As String

                            ' The match is on the exact runtime type name. A control whose type
                            ' name is not listed validates an empty string.
                            NombreTipo = myControl.GetType.Name

                            ' Sabemos que el control existe, por lo que vamos a hacer el chequeo de si hay que validar un campo por expresión regular.
                            ' Comprobamos según que control está instanciado para enviar a la función de comprobación el valor de ese control.
                            If NombreTipo = "ComboBox" Then

                                ' A selected item that is not a String makes this cast throw. No
                                ' selection gives Nothing.
                                Respuesta = CType(CType(myControl, ComboBox).SelectedItem, String)

                            ElseIf NombreTipo = "ComboBoxI" Then

                                Respuesta = CType(CType(myControl, ComboBoxI).SelectedItem, String)

                            ElseIf NombreTipo = "LabelCombo" Then

                                Respuesta = CType(CType(myControl, LabelCombo).Valor, String)

                            ElseIf NombreTipo = "FiltroCombo" Then

                                Respuesta = CType(CType(myControl, FiltroCombo).Valor, String)

                            ElseIf NombreTipo = "TextBox" Then

                                Respuesta = CType(myControl, TextBox).Text

                            ElseIf NombreTipo = "TextBoxI" Then

                                Respuesta = CType(myControl, TextBoxI).Text

                            ElseIf NombreTipo = "LabelText" Then

                                Respuesta = CType(myControl, LabelText).Valor

                            ElseIf NombreTipo = "FiltroText" Then

                                Respuesta = CType(myControl, FiltroText).Valor

                            ElseIf NombreTipo = "DateTimePicker" Then

                                Respuesta = CType(CType(myControl, DateTimePicker).Value, String)

                            ElseIf NombreTipo = "DateTimePickerI" Then

                                Respuesta = CType(CType(myControl, DateTimePickerI).Value, String)

                            ElseIf NombreTipo = "LabelDate" Then

                                Respuesta = CType(CType(myControl, LabelDate).Valor, String)

                            ElseIf NombreTipo = "FiltroDate" Then

                                Respuesta = CType(CType(myControl, FiltroDate).Valor, String)

                            ElseIf NombreTipo = "NumericUpDown" Then

                                Respuesta = CType(CType(myControl, NumericUpDown).Value, String)

                            ElseIf NombreTipo = "NumericUpDownI" Then

                                Respuesta = CType(CType(myControl, NumericUpDownI).Value, String)

                            ElseIf NombreTipo = "LabelNumeric" Then

                                Respuesta = CType(CType(myControl, LabelNumeric).Valor, String)

                            ElseIf NombreTipo = "FiltroNumeric" Then

                                Respuesta = CType(CType(myControl, FiltroNumeric).Valor, String)

                            ElseIf NombreTipo = "LabelBuscar" Then

                                Respuesta = CType(CType(myControl, LabelBuscar).Valor, String)

                            ElseIf NombreTipo = "FiltroBuscar" Then

                                Respuesta = CType(CType(myControl, FiltroBuscar).Valor, String)

                            ElseIf NombreTipo = "ListBox" Then

                                Respuesta = CType(CType(myControl, ListBox).SelectedItem, String)

                            ElseIf NombreTipo = "ListBoxI" Then

                                Respuesta = CType(CType(myControl, ListBoxI).SelectedItem, String)

                            ElseIf NombreTipo = "LabelList" Then

                                Respuesta = CType(myControl, LabelList).Valor

                            ElseIf NombreTipo = "FiltroList" Then

                                Respuesta = CType(myControl, FiltroList).Valor

                            Else
                                Respuesta = String.Empty
                            End If

                            ' Vamos primero por el RegEx
                            If Datos.RegExp.ValidarExpresion(Respuesta, CStr(Datos.IsNullOrNothing(MiRow.Item("ExpresionRegular"), String.Empty))) Then
                                ' Grabaremos la auditoria si pasa los dos pasos.
                                bRespuestaValidacion = True
                                ' A passing control has its error cleared on this provider.
                                MyErrorProvider.SetError(myControl, String.Empty)
                            Else
                                bRespuestaValidacion = False
                                MyErrorProvider.SetError(myControl, "Auditorias: El valor del control no cumple con la validación. Expr. reg.:'" & CStr(Datos.IsNullOrNothing(MiRow.Item("ExpresionRegular"), String.Empty)) & "'")
                                ' Validation stops at the first failing rule. Later controls are
                                ' neither checked nor marked.
                                Return bRespuestaValidacion
                            End If
                        End If

                    Next

                End If

                Return bRespuestaValidacion
            End Function

            ''' <summary>
            ''' Buscamos el control en el formulario (versión recursiva)
            ''' </summary>
            Private Function BuscarControl(ByVal Nombre As String, ByVal mycontrol As Control) As Control
                Dim controlEncontrado As Control = Nothing
                ' The search is depth first in control order and returns the first control with
                ' that name, or Nothing.
                For i As Integer = 0 To mycontrol.Controls.Count - 1
                    If mycontrol.Controls(i).Name = Nombre Then
                        controlEncontrado = mycontrol.Controls(i)
                        Exit For
                    ElseIf mycontrol.Controls(i).Controls.Count > 0 Then
                        controlEncontrado = BuscarControl(Nombre, mycontrol.Controls(i))
                    End If
                    If controlEncontrado IsNot Nothing Then
                        Exit For
                    End If
                Next
                Return controlEncontrado
            End Function

#End Region

#Region "Opciones del menú de Guardado y Guardado de informes"

            Private Sub myToolStripSplitButtonGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripSplitButtonGuardar.ButtonClick
                ' Each save handler sets the follow-up option before LlamadaGuardar, because
                ' FinalizarGuardado reads it afterwards.
                iOpcionGuardado = 0
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarSeguir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarSeguir.Click
                iOpcionGuardado = 1
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarDuplicar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarDuplicar.Click
                iOpcionGuardado = 2
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarNuevo.Click
                iOpcionGuardado = 3
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarEnviarPorCorreoSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarEnviarPorCorreoSalir.Click
                iOpcionGuardado = 4
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarImprimirSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarImprimirSalir.Click
                iOpcionGuardado = 5
                LlamadaGuardar()
            End Sub

            Public Sub myToolStripButtonGuardarVisualizarSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripButtonGuardarVisualizarSalir.Click
                iOpcionGuardado = 6
                LlamadaGuardar()
            End Sub

            ''' <summary>
            ''' Imprime el informe asociado, si está creado.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub Imprimir(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripMenuItemImprimir.Click
                Try
                    ' Report actions only run once ComprobarGuardado allows them. Errors are
                    ' logged, not rethrown, so the form stays open.
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.Imprimir(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Si el formulario es virtual y tiene más de un informe asociado, muestra una lista con los
            ''' informes de los que se pueden sacar salidas impresas.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub ListaInformes(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripMenuItemListadoInformes.Click
                Try
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.ListadoInformes(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Muestra el informe asociado por pantalla, si es virtual y tiene varios informes
            ''' asociados, muestra primero un formulario de selección de informe.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub Visualizar(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripSplitButtonInformes.ButtonClick, myToolStripMenuItemVisualizar.Click
                Try
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.Visualizar(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Muestra el informe asociado por pantalla, si es virtual y tiene varios informes
            ''' asociados, envía el informe que corresponda por email de los que se le selecciones.
            ''' Si sólo tiene un informe asociado, lo envia por email sin preguntar.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub EnviarPorEmail(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripMenuItemEnviarPorEmail.Click
                Try
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.FormularioBusqueda = Me.FormularioBusqueda
                        myPanelInformes.EnviarPorCorreo(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Administra los informes asignados a este formulario, mostrando la
            ''' pantalla de configuración de informes. Sólo puede ser llamada si
            ''' el formulario está guardado.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub ConfiguraInforme(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripMenuItemConfigurarInforme.Click
                Try
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.MostrarInformes(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Muestra el informe asociado por pantalla, si es virtual y tiene varios informes
            ''' asociados, abre el formulario de adjuntar informe con documentos
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub AdjuntarInformeConArchivos(ByVal sender As Object, ByVal e As System.EventArgs) Handles myToolStripMenuItemAdjuntarInformeConArchivos.Click
                Try
                    If ComprobarGuardado(sender, e) Then
                        IniciarPanelInformes()
                        myPanelInformes.AdjuntarInformeConArchivos(Nothing, Nothing)
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub


#End Region


        End Class

    End Class

End Namespace
