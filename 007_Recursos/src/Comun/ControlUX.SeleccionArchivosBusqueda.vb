' Lets a search form hand back the rows a user picked in its selection grid, and opens the
' attached-files views for the rows of its main grid. Picking has two steps. First, the assign
' buttons set bRegistroAsignado, raise AsignacionCompletada and close the form. Only after that do
' the three selection properties read from myDataGridViewModoSeleccion; before it they return
' Nothing. The files panel and the files windows both take their settings from
' myInformacionArchivos and their owner ids and names from columns of myDataGridView, falling back
' to NombreIdRegistro and NombreMostrarModoSeleccion when no module-specific column is named. The
' files windows are created by type name from General.dll and configured through reflection, so
' this class shares no compile-time types with them.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Reflection

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient

Namespace Comun
Partial Public Class ControlUX

    'Clases especialmente usadas por GalvaraForm

    ''' <summary>
    ''' Formulario base para formularios de búsquedas e informes usados en RecursosGalvara.
    ''' </summary>
    Partial Public Class GalvaraFormBusqueda
        Inherits GalvaraForm
        Implements IFormularioActualizable
        Implements IRegistroSeleccionable
        '---Delegados y Eventos------------------------------------------------------------------------------
        Private Shadows Event AsignacionCompletada As IRegistroSeleccionable.AsignacionCompletadaEventHandler Implements IRegistroSeleccionable.AsignacionCompletada

        '--- Propiedades-------------------------------------------------------------------------------------
        'Control Archivos
        '------Eventos--------------------------------------------------------------------------
        'Controles de Archivos

        <System.ComponentModel.Browsable(False), System.ComponentModel.Description("Obtiene el registro seleccionado en el objeto DataGridView.")> _
            Public Overridable ReadOnly Property RegistroSeleccionado As DataRow
            Get
                ' Nothing means no assign button was pressed, since bRegistroAsignado is set only
                ' by myBotonAsignar_Click in this class; callers must test for Nothing before
                ' using the row. The missing-grid exception is not caught here, so it reaches the
                ' caller unless a subclass overrides the property, as the message says.
                If bRegistroAsignado = False Then
                    Return Nothing
                Else
                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. Sobreescriba la propiedad RegistroSeleccionado para solucionar el problema.")
                    Else
                        Return ControlUX.CogeRegistroActual(myDataGridViewModoSeleccion)
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same gate as RegistroSeleccionado: Nothing until an assign button was pressed, then the
        ''' list comes from ControlUX.CogeListaRegistrosSeleccionados over
        ''' myDataGridViewModoSeleccion, with an uncaught exception if that grid is not set.
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.Description("Obtiene una lista con los registros seleccionados en el objeto DataGridView.")> _
        Public Overridable ReadOnly Property RegistrosSeleccionadosLista As List(Of DataRow)
            Get
                If bRegistroAsignado = False Then
                    Return Nothing
                Else
                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. Sobreescriba la propiedad ListaRegistrosSeleccionados para solucionar el problema.")
                    Else
                        Return ControlUX.CogeListaRegistrosSeleccionados(myDataGridViewModoSeleccion)
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same gate again, returning the picked rows as a DataTable built by
        ''' ControlUX.CogeDataTableRegistrosSeleccionados, with the same Nothing and exception
        ''' cases.
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.Description("Obtiene un DataTable con los registros seleccionados en el objeto DataGridView.")> _
        Public Overridable ReadOnly Property RegistrosSeleccionadosDataTable As DataTable
            Get
                If bRegistroAsignado = False Then
                    Return Nothing
                Else
                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. Sobreescriba la propiedad DataTableRegistrosSeleccionados para solucionar el problema.")
                    Else
                        Return ControlUX.CogeDataTableRegistrosSeleccionados(myDataGridViewModoSeleccion)
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Obtiene o establece si el formulario de ver archivos se anclará a la derecha o debajo del formulario actual.
        ''' </summary>
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.Description("Obtiene o establece si el formulario de ver archivos se anclará a la derecha o debajo del formulario actual.")> _
        <System.ComponentModel.Category("Varios (otros)")> _
        Public Property AnclarArchivosForm() As ControlUX.AnclarArchivosForm
            Get
                ' Stores the value with no validation or side effect; changing it does not move a
                ' files form that is already open.
                Return iAnclarArchivosForm
            End Get
            Set(ByVal value As ControlUX.AnclarArchivosForm)
                iAnclarArchivosForm = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el tamaño en pixels del ancho o el alto del formulario de ver archivos según si se ancla a la derecha o debajo del formulario actual.
        ''' </summary>
        <System.ComponentModel.DefaultValue(500)> _
        <System.ComponentModel.Description("Obtiene o establece el tamaño en pixels del ancho o el alto del formulario de ver archivos según" _
                                   + " si se ancla a la derecha o debajo del formulario actual.")> _
        <System.ComponentModel.Category("Varios (otros)")> _
        <System.ComponentModel.Browsable(True)> _
        Public Property TamañoArchivosForm() As Integer
            Get
                ' The DefaultValue(500) attribute only guides the designer and property grid; it
                ' does not assign iTamañoArchivosForm, and the setter accepts any integer,
                ' including zero or negatives, without checking.
                Return iTamañoArchivosForm
            End Get
            Set(ByVal value As Integer)
                iTamañoArchivosForm = value
            End Set
        End Property

        ''' <summary>
        ''' Moves the selection of myDataGridViewModoSeleccion to the row whose NombreIdRegistro
        ''' column equals idRegistro, through ControlUX.SeleccionaRegistro. Unlike the selection
        ''' properties, every failure here, including the missing-grid exception thrown just below,
        ''' is logged by ControlErrores.LogModulo and swallowed, so callers get no signal that
        ''' nothing was selected.
        ''' </summary>
        Public Overridable Sub SeleccionarRegistro(ByVal idRegistro As Integer)
            Try
                If myDataGridViewModoSeleccion Is Nothing Then
                    Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. Sobreescriba la propiedad IdRegistroSeleccionado para solucionar el problema.")
                Else
                    ControlUX.SeleccionaRegistro(myDataGridViewModoSeleccion, Me.NombreIdRegistro, idRegistro)
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Obtiene o establece el formulario padre MDI actual.
        ''' </summary>
        <System.ComponentModel.Description("Obtiene o establece el formulario padre MDI actual.")> _
        Public Shadows Property MdiParent() As Form Implements IRegistroSeleccionable.MdiParent
            Get
                ' Shadows the Form member so that IRegistroSeleccionable can expose MdiParent;
                ' both accessors forward straight to the base Form, so MDI behaviour is unchanged.
                Return MyBase.MdiParent
            End Get
            Set(ByVal value As Form)
                MyBase.MdiParent = value
            End Set
        End Property

        ''' <summary>
        ''' Muestra el control al usuario.
        ''' </summary>
        <System.ComponentModel.Description("Muestra el control al usuario.")> _
        Public Shadows Sub Show() Implements IRegistroSeleccionable.Show
            ' Forwards to Form.Show so code holding only an IRegistroSeleccionable can open the
            ' form non-modally and learn of the choice through AsignacionCompletada.
            MyBase.Show()
        End Sub

        ''' <summary>
        ''' Muestra el formulario como un cuadro de diálogo modal.
        ''' </summary>
        Public Shadows Function ShowDialog() As DialogResult Implements IRegistroSeleccionable.ShowDialog
            ' Modal variant for interface callers; after it returns, the selection properties tell
            ' whether an assign button was pressed, because they return Nothing otherwise.
            Return MyBase.ShowDialog()
        End Function

        Public Overridable Sub myBotonAsignar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonAsignar.Click, myBotonAsignarInferior.Click
            ' The flag is set before the event is raised so that handlers of AsignacionCompletada
            ' already get rows from RegistroSeleccionado and the other properties instead of
            ' Nothing. Closing comes last so the grid still holds its selection while those
            ' handlers run.
            bRegistroAsignado = True
            RaiseEvent AsignacionCompletada(Me, EventArgs.Empty)
            Me.Close()
        End Sub

        ''' <summary>
        ''' Al pulsar el botón equivalente en la barra de herramientas
        ''' </summary>
        Public Overridable Sub myBotonDuplicar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myBotonDuplicar.Click
        End Sub

        ''' <summary>
        ''' Toggles the attached-files panel for the main grid. It needs at least one selected cell
        ''' and uses the row of SelectedCells(0); an empty NombreIdRegistro, or an id that is DBNull
        ''' or 0, stops with a message before any state changes.
        ''' </summary>
        Public Overridable Sub myBotonPanelArchivos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonPanelArchivos.Click
            Dim myDatos As DataRow = Nothing

            Try
                If myDataGridView.SelectedCells.Count <= 0 Then
                    MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Módulo de archivos")
                    Return
                End If
                myDatos = ControlUX.CogeRegistro(myDataGridView.Rows.Item(myDataGridView.SelectedCells.Item(0).RowIndex))
                If myDatos Is Nothing Then
                    MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Módulo de archivos")
                    Return
                Else
                    ' IsNull turns a DBNull id into 0, so both cases are rejected; the empty
                    ' NombreIdRegistro test comes first, and OrElse then skips the column lookup
                    ' that would otherwise use an empty column name.
                    If NombreIdRegistro = String.Empty OrElse CInt(IsNull(myDatos.Item(NombreIdRegistro), 0)) = 0 Then
                        MsgBox("No se puede mostrar los archivos relacionados con el registro.", MsgBoxStyle.Information, "Módulo de archivos")
                        Return
                    End If
                End If
                ' bPanelVisible flips on every click that passes the checks above, whether or not
                ' myInformacionArchivos.UsarPanel is set.
                bPanelVisible = Not bPanelVisible
                If myInformacionArchivos.UsarPanel = True Then
                    ' The panel is built once and kept in myPanelArchivosAsignados; the tree-view
                    ' settings below are set only at creation, so changing VerArbolConsulta or
                    ' ProcSelectArbolConsulta later has no effect on an existing panel.
                    If myPanelArchivosAsignados Is Nothing Then
                        myPanelArchivosAsignados = New PanelArchivosAsignados()
                        myPanelArchivosAsignados.AmpliableAbajo = True
                        myPanelArchivosAsignados.Anchor = AnchorStyles.Top Or AnchorStyles.Left

                        myPanelArchivosAsignados.VerArbolConsulta = myInformacionArchivos.VerArbolConsulta
                        myPanelArchivosAsignados.ProcSelectArbolConsulta = myInformacionArchivos.ProcSelectArbolConsulta
                        myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos

                        ' The panel is added to this form's Controls, shown once and then hidden,
                        ' so it exists as a child control but does not appear until it is made
                        ' visible again.
                        Me.Controls.Add(myPanelArchivosAsignados)
                        myPanelArchivosAsignados.Show()
                        myPanelArchivosAsignados.Visible = False

                    End If
                    ' These settings are refreshed on every click so the reused panel follows the
                    ' current grid contents and the current myInformacionArchivos.
                    myPanelArchivosAsignados.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    myPanelArchivosAsignados.IdTipoPropietarioCargarTiposArchivos = myInformacionArchivos.IdTipoPropietarioCargarTiposArchivos
                    myPanelArchivosAsignados.Delegado = myInformacionArchivos.Delegado
                    ' Owner ids come from NombreValorModuloArchivos when it names a column, else
                    ' from NombreIdRegistro; IsNullOrNothing makes Nothing and empty both mean not
                    ' set. For example, with NombreValorModuloArchivos Nothing and
                    ' NombreIdRegistro "IdPedido", the ids are built by CreaListaEnteros from the
                    ' IdPedido column, joined with commas.
                    If CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                        myPanelArchivosAsignados.CadenaIdsPropietarios = ControlUX.CreaListaEnteros(myDataGridView, NombreIdRegistro, ",", True)
                    Else
                        myPanelArchivosAsignados.CadenaIdsPropietarios = ControlUX.CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
                    End If
                    ' Display names follow the same fallback, using NombreMostrarModoSeleccion
                    ' when NombreMostrarModuloArchivos is not set, and are built with the same
                    ' CreaListaEnteros call and comma separator as the ids.
                    If CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                        myPanelArchivosAsignados.CadenaNombresPropietarios = ControlUX.CreaListaEnteros(myDataGridView, NombreMostrarModoSeleccion, ",", True)
                    Else
                        myPanelArchivosAsignados.CadenaNombresPropietarios = ControlUX.CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
                    End If
                    myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                    myPanelArchivosAsignados.ListaPropiedadesArchivosForm = myInformacionArchivos.ListaPropiedadesArchivoForm
                    myPanelArchivosAsignados.AltoGrids = myInformacionArchivos.AltoGrids
                    ' Gives the panel a reference back to this form.
                    myPanelArchivosAsignados.FormularioBusqueda = Me

                    ' Positioning against myBotonPanelArchivos happens only for a real click;
                    ' calling the handler in code with a Nothing sender refreshes the panel
                    ' without moving it.
                    If sender IsNot Nothing Then
                        myPanelArchivosAsignados.ColocaControl(myBotonPanelArchivos)
                    End If
                    myPanelArchivosAsignados.BringToFront()
                End If
            Catch ex As Exception
                ' Errors are logged against this form with False as the third argument, unlike the
                ' view-files handler below, which uses the two-argument call.
                ControlErrores.Log(ex, Me, False)
            End Try
        End Sub

        ''' <summary>
        ''' Opens files windows for the grid. With no ListaPropiedadesArchivoForm it opens one
        ''' window for the current row; otherwise it opens one Archivos2MultipleForm holding one
        ''' child window per entry of that list. Window types are resolved by name from General.dll
        ''' in GLOBAL_Ruta, and their properties are set by reflection from string names. A property
        ''' missing there makes GetProperty return Nothing and the SetValue call fail, which the
        ''' outer Catch logs.
        ''' </summary>
        Public Overridable Sub myBotonVerArchivos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonVerArchivos.Click
            Dim myObjeto As Object = Nothing
            Dim myDatos As DataRow
            Dim myForm As Form
            Dim myPropiedades As Recursos.ModuloArchivos.PropiedadesDatosBusqueda
            Dim myTipo As System.Type = Nothing
            Dim myFormMultiple As Object
            Dim myListaForms As List(Of Object)
            Dim myListaPropiedades As List(Of Object)
            Dim myTipoMultiple As System.Type

            Try
                If myInformacionArchivos.ListaPropiedadesArchivoForm Is Nothing Then
                    myDatos = ControlUX.CogeRegistroActual(myDataGridView)
                    If myDatos Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver archivos")
                        Return
                    End If
                    If NombreIdRegistro = String.Empty OrElse CInt(IsNull(myDatos.Item(NombreIdRegistro), 0)) = 0 Then
                        MsgBox("No se puede mostrar los archivos relacionados con el registro.", MsgBoxStyle.Information, "Módulo de archivos")
                        Return
                    End If
                    myObjeto = New Object()
                    ' Tree mode needs both VerArbolConsulta and a non-empty
                    ' ProcSelectArbolConsulta. InstanciarObjetoSinReferencia fills myObjeto and
                    ' myTipo by reference, and the procedure name is then pushed into the tree
                    ' form. The same two-part test is repeated below to choose how ids and names
                    ' are built.
                    If myInformacionArchivos.VerArbolConsulta AndAlso Not String.IsNullOrEmpty(myInformacionArchivos.ProcSelectArbolConsulta) Then
                        ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, Declaraciones.GLOBAL_Ruta & "\General.dll", "Archivos2ModoArbolForm")
                        myTipo.GetProperty("ProcSelectArbolConsulta").SetValue(myObjeto, myInformacionArchivos.ProcSelectArbolConsulta, Nothing)
                    Else
                        ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, Declaraciones.GLOBAL_Ruta & "\General.dll", "Archivos2Form")
                    End If
                    myPropiedades = New Recursos.ModuloArchivos.PropiedadesDatosBusqueda()
                    With myPropiedades
                        .IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                        .IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                        ' In tree mode the owner id is the single value from the current row,
                        ' converted to text, with DBNull becoming empty. In list mode it is the
                        ' comma-separated list that CreaListaEnteros builds over the grid. For
                        ' example, a current row with id 42 gives "42" in tree mode.
                        If myInformacionArchivos.VerArbolConsulta AndAlso Not String.IsNullOrEmpty(myInformacionArchivos.ProcSelectArbolConsulta) Then
                            If CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                                .CadenaIdsPropietario = CStr(IsNull(myDatos.Item(NombreIdRegistro), String.Empty))
                            Else
                                .CadenaIdsPropietario = CStr(IsNull(myDatos.Item(myInformacionArchivos.NombreValorModuloArchivos), String.Empty))
                            End If
                        ElseIf CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                            .CadenaIdsPropietario = ControlUX.CreaListaEnteros(myDataGridView, NombreIdRegistro, ",", True)
                        Else
                            .CadenaIdsPropietario = ControlUX.CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
                        End If
                        ' Names follow the same tree or list split, with the same fallback from
                        ' NombreMostrarModuloArchivos to NombreMostrarModoSeleccion.
                        If myInformacionArchivos.VerArbolConsulta AndAlso Not String.IsNullOrEmpty(myInformacionArchivos.ProcSelectArbolConsulta) Then
                            If CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                                .CadenaNombresPropietario = CStr(IsNull(myDatos.Item(NombreMostrarModoSeleccion), String.Empty))
                            Else
                                .CadenaNombresPropietario = CStr(IsNull(myDatos.Item(myInformacionArchivos.NombreMostrarModuloArchivos), String.Empty))
                            End If
                        ElseIf CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                            .CadenaNombresPropietario = ControlUX.CreaListaEnteros(myDataGridView, NombreMostrarModoSeleccion, ",", True)
                        Else
                            .CadenaNombresPropietario = ControlUX.CreaListaEnteros(myDataGridView, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
                        End If
                    End With
                    ' TextoFormularioProcedencia gets this form's caption and
                    ' AgruparPorTipoArchivo is forced on; PropiedadesDatos is assigned only after
                    ' myPropiedades is fully filled.
                    myTipo.GetProperty("TextoFormularioProcedencia").SetValue(myObjeto, Me.Text, Nothing)
                    myTipo.GetProperty("AgruparPorTipoArchivo").SetValue(myObjeto, True, Nothing)
                    myTipo.GetProperty("PropiedadesDatos").SetValue(myObjeto, myPropiedades, Nothing)
                    myForm = CType(myObjeto, Form)
                    Try
                        ' An unanchored GalvaraFormBusqueda20 opens the window free-standing.
                        ' Otherwise it becomes an MDI child of the main form when this form is
                        ' one, and free-standing when it is not.
                        If TypeOf Me Is GalvaraFormBusqueda20 AndAlso TryCast(Me, GalvaraFormBusqueda20).AnclarArchivosForm = ControlUX.AnclarArchivosForm.Desanclado Then
                            myForm.ShowInTaskbar = True
                        ElseIf CType(Me, Form).MdiParent IsNot Nothing Then
                            myForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                        Else
                            myForm.ShowInTaskbar = True
                        End If
                    Catch ex As Exception
                        ' If placing the window throws, it is made an MDI child of the main form
                        ' instead, so it can still be shown.
                        myForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    End Try
                    ' The window is non-modal, so this handler returns at once; the Return keeps
                    ' the multiple-window path below from running as well.
                    myForm.Show()
                    Return
                End If

                ' In multiple mode the container is created and placed first, with the same
                ' placement rules and fallback as the single window.
                myFormMultiple = New Object()
                myTipoMultiple = Nothing
                myListaForms = New List(Of Object)
                ControlUX.InstanciarObjetoSinReferencia(myFormMultiple, myTipoMultiple, Declaraciones.GLOBAL_Ruta & "\General.dll", "Archivos2MultipleForm")
                Try
                    If TypeOf Me Is GalvaraFormBusqueda20 AndAlso TryCast(Me, GalvaraFormBusqueda20).AnclarArchivosForm = ControlUX.AnclarArchivosForm.Desanclado Then
                        CType(myFormMultiple, Form).ShowInTaskbar = True
                    ElseIf CType(Me, Form).MdiParent IsNot Nothing Then
                        CType(myFormMultiple, Form).MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    Else
                        CType(myFormMultiple, Form).ShowInTaskbar = True
                    End If
                Catch ex As Exception
                    CType(myFormMultiple, Form).MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                End Try
                ' One child window is created per entry, each with its own new
                ' PropiedadesDatosBusqueda holding copies of six fields of the entry, so no child
                ' holds the entry object from myInformacionArchivos. InstanciarObjetoSinReferencia
                ' overwrites myTipo on each pass, so GetProperty always works on the child just
                ' created.
                For Each myPropiedadesArchivo As Recursos.ModuloArchivos.PropiedadesDatosBusqueda In myInformacionArchivos.ListaPropiedadesArchivoForm
                    myObjeto = New Object()
                    If myInformacionArchivos.VerArbolConsulta AndAlso Not String.IsNullOrEmpty(myInformacionArchivos.ProcSelectArbolConsulta) Then
                        ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, Declaraciones.GLOBAL_Ruta & "\General.dll", "Archivos2ModoArbolForm")
                        myTipo.GetProperty("ProcSelectArbolConsulta").SetValue(myObjeto, myInformacionArchivos.ProcSelectArbolConsulta, Nothing)
                    Else
                        ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, Declaraciones.GLOBAL_Ruta & "\General.dll", "Archivos2Form")
                    End If
                    myPropiedades = New Recursos.ModuloArchivos.PropiedadesDatosBusqueda()
                    With myPropiedadesArchivo
                        myPropiedades.CadenaIdsPropietario = .CadenaIdsPropietario
                        myPropiedades.IdPropietario = .IdPropietario
                        myPropiedades.IdTipoPropietario = .IdTipoPropietario
                        myPropiedades.NombrePropietario = .NombrePropietario
                        myPropiedades.CadenaNombresPropietario = .CadenaNombresPropietario
                        myPropiedades.IdCampoEspecificoTipoPropietarioArchivosTipos = .IdCampoEspecificoTipoPropietarioArchivosTipos
                        myTipo.GetProperty("PropiedadesDatos").SetValue(myObjeto, myPropiedades, Nothing)
                    End With
                    myListaForms.Add(myObjeto)
                Next
                ' The original entries, not the copies, go into ListaPropiedadesDatosArchivosForm.
                ' Both lists are List(Of Object) because the types are late-bound, and both follow
                ' the order of ListaPropiedadesArchivoForm, so index i in one matches index i in
                ' the other.
                myListaPropiedades = New List(Of Object)
                For Each myPropiedades In myInformacionArchivos.ListaPropiedadesArchivoForm
                    myListaPropiedades.Add(myPropiedades)
                Next
                ' Both lists are assigned before Show, so the container has its children and their
                ' settings when it opens.
                myTipoMultiple.GetProperty("ListaPropiedadesDatosArchivosForm").SetValue(myFormMultiple, myListaPropiedades, Nothing)
                myTipoMultiple.GetProperty("ListaArchivosForm").SetValue(myFormMultiple, myListaForms, Nothing)
                CType(myFormMultiple, Form).Show()
            Catch ex As Exception
                ' Any failure in either path, including a type or property that General.dll does
                ' not provide, is logged against this form through ControlErrores.Log.
                ControlErrores.Log(ex, Me)
            End Try
        End Sub
    End Class
End Class
End Namespace
