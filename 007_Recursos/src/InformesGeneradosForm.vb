' Lists generated reports, runs the selected one in a report viewer and opens an editor for new or
' existing reports. Toolbar buttons carry their handlers in their Tag properties.
' PostInicializacion locks filters to the calling form's name and group. Nuevo and Modificar first
' set bGuardadoNuevoMetodo and then call CogeFormularioAccion, which asks the user for the report
' type and passes the caller's grid, form name, group id and that flag to the editor. Each
' report's flag columns are read from the selected grid row.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Public Class InformesGeneradosForm

    ''' <summary>
    ''' Copied into the editor by CogeFormularioAccion, so it must be set before that call. Nuevo
    ''' sets it to True. Modificar takes it from the row and then restores True.
    ''' </summary>
    Dim bGuardadoNuevoMetodo As Boolean = True
    ''' <summary>
    ''' Grid of the calling form, handed to both the viewer and the editors so a report works on
    ''' that grid's data.
    ''' </summary>
    Public Property DataGridGeneral As DataGridView
    ''' <summary>
    ''' When not empty, the form filter is fixed to this value and disabled.
    ''' </summary>
    Public Property NombreFormularioProcedencia As String
    ''' <summary>
    ''' Values above zero fix and disable the group filter; zero or less leaves it free.
    ''' </summary>
    Public Property IdAgrupado As Integer

    Public Overrides Sub PreInicializacion()

        ' The view button is taken off the toolbar before the form initialises.
        EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonVer)

    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' Handlers are stored in each button's Tag rather than attached as Click events.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)

        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
        uxToolStripButtonEjecutar.Tag = New EventHandler(AddressOf Ejecutar)

    End Sub
    Public Overrides Sub PostInicializacion()
        ' Each block runs its own search. When both a form name and a group id are given, Busqueda
        ' runs twice, and the second run has both filters set.
        If Not String.IsNullOrEmpty(NombreFormularioProcedencia) Then
            uxfltFormulario.Checked = True
            uxfltFormulario.Valor = NombreFormularioProcedencia
            uxfltFormulario.Enabled = False

            Busqueda()
        End If

        'Si viene por parámetro el grupo asociado
        If IdAgrupado > 0 Then
            uxfltAgrupado.Checked = True
            uxfltAgrupado.Valor = IdAgrupado
            uxfltAgrupado.Enabled = False
            Busqueda()
        End If

    End Sub

#Region " Botones barra herramientas "

    Private Sub Ejecutar(sender As Object, e As EventArgs)


        ' The row is read from uxgrd, while Modificar reads from myDataGridView.
        Dim drActual As DataRow = CogeRegistroActual(uxgrd)

        'Si no se ha seleccionado ningún informe.
        If drActual Is Nothing Then
            MsgBox("Debe de seleccionar un informe para ejecutar.", MsgBoxStyle.Information, "Ejecutar informe")
            Exit Sub
        End If

        Dim myVisualizadorActiveReportForm As New VisualizadorActiveReportForm
        myVisualizadorActiveReportForm.myDataGrid = DataGridGeneral
        ' The stored report in the Informe column is what the viewer shows.
        myVisualizadorActiveReportForm.myReportGenerado = drActual.Item("Informe")

        ' Only a value of exactly 1 sets the viewer's option; any other value leaves its default.
        If CByte(drActual.Item("MostrarSoloSeleccionados")) = 1 Then
            myVisualizadorActiveReportForm.MostrarSoloSeleccionados = True
        End If

        If CByte(drActual.Item("GuardadoNuevoMetodo")) = 1 Then
            myVisualizadorActiveReportForm.GuardadoNuevoMetodo = True
        End If

        ' Shown as a non-modal MDI child, so several reports can be open alongside this list.
        myVisualizadorActiveReportForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myVisualizadorActiveReportForm.Show()

    End Sub

    Public Overrides Function CogeFormularioAccion(tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20

        ' The selector is modal, so TipoFormulario is read only after the user closes it.
        Dim myF As New SelectorInformes
        myF.ShowDialog()

        '1 Es el tipo formulario de informes genéricos
        If myF.TipoFormulario = 1 Then
            Dim myModiForm As InformesGeneradosModiForm = New InformesGeneradosModiForm()

            myModiForm.myDataGrid = DataGridGeneral
            myModiForm.NombreFormularioProcedencia = NombreFormularioProcedencia
            myModiForm.IdAgrupado = IdAgrupado
            myModiForm.GuardadoNuevoMetodo = bGuardadoNuevoMetodo

            ' Nuevo and Modificar set this MdiParent again to suit modal or non-modal display.
            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            Return myModiForm

        ElseIf myF.TipoFormulario = 2 Then
            Dim myModiForm As InformesGeneradosPersonalizadosModiForm = New InformesGeneradosPersonalizadosModiForm()

            myModiForm.myDataGrid = DataGridGeneral
            myModiForm.NombreFormularioProcedencia = NombreFormularioProcedencia
            myModiForm.GuardadoNuevoMetodo = bGuardadoNuevoMetodo
            myModiForm.IdAgrupado = IdAgrupado

            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

            Return myModiForm
        Else
            Return Nothing
        End If

    End Function

    Public Overrides Sub Nuevo(sender As Object, e As EventArgs)
        Try
            ' In side-panel mode, a new record is edited in the lateral panel instead of a
            ' separate editor.
            If LateralBotonNuevo = True Then
                MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Nuevo)
            Else
                'Poniendo a true o false este valor controlo qué método de generación de informes quiero permitir cuando dan a nuevo.
                bGuardadoNuevoMetodo = True
                myModiForm = CogeFormularioAccion(TipoAccionEstandarFormulario.Nuevo)

                'Para poder salir del formulario modificación en caso de no haber seleccionado el tipo de informe
                If myModiForm Is Nothing Then Exit Sub

                ' The editor's save-finished and closed events are routed back to this form's
                ' handlers.
                AddHandler myModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo
                AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed
                ' An Id of 0 marks the editor as creating a new record.
                myModiForm.Id = 0
                myModiForm.InformacionArchivos = InformacionArchivos
                myModiForm.FormularioBusqueda = Me
                myModiForm.InformacionInformes = InformacionInformes
                iContadorFormulariosModi += 1
                ' MdiParent is cleared first because a form with an MDI parent cannot be shown
                ' with ShowDialog.
                If bAbrirFormulariosModificacionComoModales = True Then
                    myModiForm.MdiParent = Nothing
                    myModiForm.ShowDialog()
                Else
                    ' The starting cursor covers the time the editor takes to appear.
                    Me.Cursor = Cursors.AppStarting
                    myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myModiForm.Show()
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub Modificar(sender As Object, e As EventArgs)
        Try

            ' If record locking is enabled and the record is locked, it opens in view mode
            ' instead, and no editor is created.
            If bComprobarBloqueoRegistros = True Then
                If ComprobarBloqueo(TipoAccionEstandarFormulario.Modificar) = True Then

                    'Abrimos ver (Se podría poner el propio this
                    Ver(sender, e)

                    Exit Sub
                End If
            End If

            Dim drActual As DataRow = CogeRegistroActual(myDataGridView)
            If drActual Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If

            ' A selected row without an id is ignored without any message.
            If drActual.Item(NombreIdRegistro) Is DBNull.Value Then
                Exit Sub
            End If

            If LateralBotonModificar Then
                ' The side panel switches from view mode to edit mode by enabling its save button.
                If myModiFormLateral.ModoVer Then
                    myModiFormLateral.CambiarButtonGuardarEnabled(True)
                    myModiFormLateral.ModoVer = False
                End If
            Else

                'Para poder detectar los informes que utilizan el nuevo método en su generación
                bGuardadoNuevoMetodo = CByte(drActual.Item("GuardadoNuevoMetodo")) = 1

                myModiForm = CogeFormularioAccion(TipoAccionEstandarFormulario.Modificar)

                'Para poder volver a establecer el valor del método de generación del informe y que sea establecido antes de darle a alguna de las acciones de la barra de herramientas
                bGuardadoNuevoMetodo = True

                'Para poder salir del formulario modificación en caso de no haber seleccionado el tipo de informe
                If myModiForm Is Nothing Then Exit Sub

                AddHandler myModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
                AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed

                ' NewRow gives a detached row with the same columns. Values are copied one column
                ' at a time, so the editor keeps the pre-edit values apart from the grid row.
                myModiForm.DataRowPrevioModificacion = drActual.Table.NewRow
                For i = 0 To drActual.Table.Columns.Count - 1
                    myModiForm.DataRowPrevioModificacion(i) = drActual.Item(i)
                Next
                myModiForm.InformacionArchivos = InformacionArchivos
                myModiForm.FormularioBusqueda = Me
                myModiForm.InformacionInformes = InformacionInformes

                myModiForm.Id = drActual.Item(NombreIdRegistro)
                ' The id being edited is added to ColeccionIds.
                ColeccionIds.Add(myModiForm.Id)

                ' Counts opened editors, as in Nuevo.
                iContadorFormulariosModi += 1

                If bAbrirFormulariosModificacionComoModales = True Then
                    myModiForm.MdiParent = Nothing
                    myModiForm.ShowDialog()
                Else
                    Me.Cursor = Cursors.AppStarting
                    myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myModiForm.Show()
                    Me.Cursor = Cursors.Default
                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region


#Region "Funciones Base"

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)

    End Sub

    ''' <summary>
    ''' Returns Nothing for every id.
    ''' </summary>
    Public Overrides Function CargarDatos(id As Object) As Object
        Return Nothing
    End Function

    Public Overrides Sub DespuesCargarDatos()

    End Sub

    ''' <summary>
    ''' Returning True means this form never blocks a deletion through this check.
    ''' </summary>
    Public Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(id As Integer)
    End Sub

#End Region

End Class
