' Builds and runs two dropdowns of a grid's context menu: saved appearances, and user exports. The
' appearance dropdown is rebuilt each time the mouse enters it. It lists this form's rows from the
' shared GLOBAL_ConfiguracionGrids table, followed by fixed entries. Picking a saved appearance
' clicks the restore entry, then applies the grid settings and the form-level key/value settings
' from GLOBAL_ConfiguracionFormulario. When the appearance editor finishes saving, the current
' grid and form state are written back and both global tables are reloaded. The exports dropdown
' lists the user exports fetched for the form and opens an export editor bound to the grid's data.
Imports Recursos.Comun

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region "APARIENCIA"

    ''' <summary>
    ''' Rebuilds the dropdown from nothing on every call, so each fixed entry is a new object and
    ''' fields such as myMenuRestaurar always point at the latest instance, which Apariencia_Click
    ''' relies on through PerformClick. Any exception is logged against myForm instead of being
    ''' thrown to the mouse handler.
    ''' </summary>
    Private Sub CargarMenuApariencia()

        Try
            ' cargar menu apariencia predefinidas
            Dim IdConfiguracionGridAnterior As Integer = 0
            Dim myItem As ToolStripMenuItem

            myMenuApariencia.DropDownItems.Clear()
            ' Under Mono an entry added to another menu stays in its old menu and is drawn there, so
            ' the width and multiline entries that are reused leave their old menus first.
            If myMenuAutoajustar IsNot Nothing Then myMenuAutoajustar.DropDownItems.Clear()
            If myMenuAjustarColumnaMultiple IsNot Nothing Then myMenuAjustarColumnaMultiple.DropDownItems.Clear()

            ' Both are required: the filter is built from the form's name.
            If Not IsNullOrNothing(GLOBAL_ConfiguracionGrids) AndAlso Not IsNullOrNothing(myForm) Then
                ' Narrows the shared view to this form's rows sorted by name. ToTable copies the
                ' visible rows, so the loop is unaffected when the view is reset afterwards.
                GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "Formulario = '" & myForm.Name & "'"
                GLOBAL_ConfiguracionGrids.DefaultView.Sort = "Nombre"
                For Each row As DataRow In GLOBAL_ConfiguracionGrids.DefaultView.ToTable().Rows
                    ' Rows with a null Nombre or Predeterminada get no entry. Predeterminada = 1
                    ' gets the green dot and any other value the blue one.
                    If CInt(row("IdConfiguracionGrid")) <> IdConfiguracionGridAnterior AndAlso Not IsNullOrNothing(row("Nombre")) AndAlso Not IsNullOrNothing(row("Predeterminada")) Then
                        IdConfiguracionGridAnterior = CType(row("IdConfiguracionGrid"), Integer)
                        If CInt(row("Predeterminada")) = 1 Then
                            myItem = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("PuntoVerdeClaro16"), New EventHandler(AddressOf Apariencia_Click))
                        Else
                            myItem = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), New EventHandler(AddressOf Apariencia_Click))
                        End If
                        ' Apariencia_Click reads this id back to filter both configuration tables.
                        myItem.Tag = row("IdConfiguracionGrid")
                        myMenuApariencia.DropDownItems.Add(myItem)
                    End If
                Next
                ' DefaultView is shared global state, so the filter and sort are cleared;
                ' otherwise later readers of the view would see only this form's rows.
                GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = String.Empty
                GLOBAL_ConfiguracionGrids.DefaultView.Sort = String.Empty
            End If

            ' separador
            myMenuSeparador1 = CType(myMenuApariencia.DropDownItems.Add("-"), ToolStripSeparator)

            ' guardar/cargar/restaurar configuración actual
            If bPermitirConfiguracion Then
                myMenuGuardarConf = New ToolStripMenuItem
                myMenuGuardarConf.Text = "Guardar configuración"
                myMenuGuardarConf.Image = CType(GLOBAL_ResourceManager.GetObject("Guardar16"), Image)
                myMenuApariencia.DropDownItems.Add(myMenuGuardarConf)

                myMenuRecargarConf = New ToolStripMenuItem
                myMenuRecargarConf.Text = "Recargar configuración"
                myMenuRecargarConf.Image = CType(GLOBAL_ResourceManager.GetObject("Cargar16"), Image)
                myMenuApariencia.DropDownItems.Add(myMenuRecargarConf)
            End If

            ' Always present. Apariencia_Click clicks it programmatically to reset the grid before
            ' applying a saved appearance.
            myMenuRestaurar = New ToolStripMenuItem
            myMenuRestaurar.Text = "Restaurar (configuración original)"
            myMenuRestaurar.Image = CType(GLOBAL_ResourceManager.GetObject("Volver16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuRestaurar)

            ' Assigning a new item to this WithEvents field moves the Handles-bound click handler
            ' myMenuGestionApariencias_Click onto the new instance.
            If Not IsNullOrNothing(GLOBAL_ConfiguracionGrids) Then
                ' gestión apariencias
                myMenuGestionApariencias = New ToolStripMenuItem
                myMenuGestionApariencias.Text = "Gestión apariencias"
                myMenuGestionApariencias.Image = CType(GLOBAL_ResourceManager.GetObject("Servicio16"), Image)
                myMenuApariencia.DropDownItems.Add(myMenuGestionApariencias)
            End If

            ' separador
            myMenuSeparador1 = CType(myMenuApariencia.DropDownItems.Add("-"), ToolStripSeparator)

            ' modo visualización
            If Not myFormularioBusqueda20 Is Nothing AndAlso myFormularioBusqueda20.HabilitarFormularioModificacionEnLateral Then
                ' Offered only to search forms that enable the side edit form. It builds two
                ' sub-entries, Normal and Lateral.
                myMenuModoVisualizacion = New ToolStripMenuItem
                myMenuModoVisualizacion.Text = "Modo visualización"
                myMenuModoVisualizacion.Image = CType(GLOBAL_ResourceManager.GetObject("Grid16"), Image)
                myMenuApariencia.DropDownItems.Add(myMenuModoVisualizacion)
                myMenuModoVisualizacionNormal = New ToolStripMenuItem
                myMenuModoVisualizacionNormal.Text = "Normal"
                myMenuModoVisualizacionNormal.Image = CType(GLOBAL_ResourceManager.GetObject("Lista16"), Image)
                myMenuModoVisualizacion.DropDownItems.Add(myMenuModoVisualizacionNormal)
                myMenuModoVisualizacionModificacion = New ToolStripMenuItem
                myMenuModoVisualizacionModificacion.Text = "Lateral"
                myMenuModoVisualizacionModificacion.Image = CType(GLOBAL_ResourceManager.GetObject("Factura16"), Image)
                myMenuModoVisualizacion.DropDownItems.Add(myMenuModoVisualizacionModificacion)
                ' Lateral is checked when any of the four lateral flags is set; otherwise Normal
                ' is checked.
                If myFormularioBusqueda20.LateralBotonNuevo Or myFormularioBusqueda20.LateralBotonModificar Or myFormularioBusqueda20.LateralBotonVer Or myFormularioBusqueda20.LateralDobleClick Then
                    myMenuModoVisualizacionModificacion.Checked = True
                    myMenuModoVisualizacionNormal.Checked = False
                Else
                    myMenuModoVisualizacionModificacion.Checked = False
                    myMenuModoVisualizacionNormal.Checked = True
                End If
                ' separador
                myMenuApariencia.DropDownItems.Add("-")
            End If

            ' mostrar ocultar
            myMenuMostrarOcultarColumnas = New ToolStripMenuItem
            myMenuMostrarOcultarColumnas.Text = "Mostrar/ocultar columnas"
            myMenuMostrarOcultarColumnas.ToolTipText = "Haga clic aquí para seleccionar las columnas que desea mostrar"
            myMenuMostrarOcultarColumnas.Image = CType(GLOBAL_ResourceManager.GetObject("Ver16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuMostrarOcultarColumnas)

            ' bloquear
            myMenuBloquear = New ToolStripMenuItem
            ' The entry is built anew on each visit, so it reads the current column's state again.
            myMenuBloquear.Text = If(myColumnaActual IsNot Nothing AndAlso myColumnaActual.Frozen, "Desbloquear columna", "Bloquear columna")
            myMenuBloquear.Image = CType(GLOBAL_ResourceManager.GetObject("Candado16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuBloquear)

            ' ocultar
            myMenuOcultar = New ToolStripMenuItem
            myMenuOcultar.Text = "Ocultar columna"
            myMenuOcultar.Image = CType(GLOBAL_ResourceManager.GetObject("EditarEliminar16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuOcultar)

            ' mostrar todas columnas
            myMenuMostrarColumnasOcultas = New ToolStripMenuItem
            myMenuMostrarColumnasOcultas.Text = "Mostrar columnas ocultas"
            myMenuMostrarColumnasOcultas.ToolTipText = "Haga clic aquí para mostrar todas las columnas"
            myMenuMostrarColumnasOcultas.Image = CType(GLOBAL_ResourceManager.GetObject("DeshacerEditarEliminar16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuMostrarColumnasOcultas)

            ' colorear celdas seleccionadas
            myMenuPintarCeldasSeleccionadas = New ToolStripMenuItem
            myMenuPintarCeldasSeleccionadas.Text = "Pintar las celdas seleccionadas"
            myMenuPintarCeldasSeleccionadas.Image = CType(GLOBAL_ResourceManager.GetObject("Color16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuPintarCeldasSeleccionadas)

            ' autoajustar
            myMenuAutoajustar = New ToolStripMenuItem
            myMenuAutoajustar.Text = "Autoajustar ancho"
            myMenuAutoajustar.Image = CType(GLOBAL_ResourceManager.GetObject("Ampliar16"), Image)
            myMenuApariencia.DropDownItems.Add(myMenuAutoajustar)

            ' Runs last, after the autoadjust entry exists.
            CompletarMenuApariencia()
        Catch ex As Exception
            ControlErrores.Log(ex, myForm)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the appearance whose id is in the clicked item's Tag. The grid phase is layout
    ''' reset, widths, order, multiline, sort, then search-form bars; the form phase then handles
    ''' size, position, filters and toolstrip visibility. Does nothing at design time.
    ''' </summary>
    Private Sub Apariencia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If Not GLOBAL_TiempoDiseno Then
                Dim bPermitirConfiguracionAnterior As Boolean
                ' With no form yet, the grid's containing form is assigned through the Form
                ' property, and bPermitirConfiguracion is put back afterwards.
                If myForm Is Nothing Then
                    ' desactivar opción permitir configuración para que no salga el formulario de gestión de apariencias
                    bPermitirConfiguracionAnterior = bPermitirConfiguracion
                    bPermitirConfiguracion = False
                    Me.Form = Me.Grid.FindForm
                    bPermitirConfiguracion = bPermitirConfiguracionAnterior
                End If
                ' With no Tag the view keeps its current filter, and the first row of whatever it
                ' shows is applied.
                If Not (CType(sender, ToolStripMenuItem)).Tag Is Nothing Then
                    GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "IdConfiguracionGrid = " & CInt(CType(sender, ToolStripMenuItem).Tag)
                End If
                myDataTableConfiguracion = GLOBAL_ConfiguracionGrids.DefaultView.ToTable
                ' Layout stays suspended while all column settings change, and the grid relays out
                ' once at ResumeLayout.
                myDataGridView.SuspendLayout()
                ' Resets the grid to its original layout first, so the saved settings apply to a
                ' known base instead of the current state.
                myMenuRestaurar.PerformClick()
                ' A nonzero row count converts to True here; an empty result applies no grid
                ' settings.
                If myDataTableConfiguracion.Rows.Count Then
                    ' aplicar configuraciones del grid
                    EstableceAnchoColumnas(myDataTableConfiguracion.Rows(0).Item("AnchoColumnas"))
                    EstableceOrdenColumnas(myDataTableConfiguracion.Rows(0).Item("OrdenColumnas"))
                    ' A null MultilineaColumnas becomes an empty string.
                    EstableceMultilineaColumnas(IsNullOrNothing(myDataTableConfiguracion.Rows(0).Item("MultilineaColumnas"), ""))
                    CreaOrdenacionColumnas(myDataTableConfiguracion.Rows(0).Item("OrdenadoPor"))
                    If Not myFormularioBusqueda20 Is Nothing Then
                        ' The stored flags mean "hide". A null counts as 0, so the bar and menus
                        ' stay visible unless the flag is set.
                        myFormularioBusqueda20.CambiarVisibilidadToolStrip(Not CBool(IsNullOrNothing(myDataTableConfiguracion.Rows(0).Item("OcultarBarra"), 0)))
                        myFormularioBusqueda20.CambiarVisibilidadMenus(Not CBool(IsNullOrNothing(myDataTableConfiguracion.Rows(0).Item("OcultarMenus"), 0)))
                        myFormularioBusqueda20.AjustarGrid(IsNullOrNothing(myDataTableConfiguracion.Rows(0).Item("AjustarGrid"), 0))
                    End If
                    ' Applies the sort only after CreaOrdenacionColumnas and the search-form
                    ' adjustments have run.
                    AplicaOrdenacionColumnas()
                End If

                myDataGridView.ResumeLayout()
                ' Raised after layout resumes, with the clicked item as sender.
                RaiseEvent VistaModificada(sender, e)

                ' The grid filter is cleared, and myDataTableConfiguracion is reused for the
                ' form-level key/value rows of the same id.
                GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = ""
                GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "IdConfiguracionGrid = " & CInt(CType(sender, ToolStripMenuItem).Tag)
                myDataTableConfiguracion = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable
                If Not IsNullOrNothing(myFormularioBusqueda20) Then
                    ' Records the chosen appearance on the search form.
                    myFormularioBusqueda20.IdApariencia = CType(sender, ToolStripMenuItem).Tag
                End If
                If Not myDataTableConfiguracion Is Nothing AndAlso myDataTableConfiguracion.Rows.Count > 0 Then
                    Dim myClave As String
                    Dim myValor As String
                    For Each R As DataRow In myDataTableConfiguracion.Rows
                        myClave = Recursos.Comun.Datos.CogeTextoSinNulos(R("Clave"))
                        myValor = Recursos.Comun.Datos.CogeTextoSinNulos(R("Valor"))

                        ' Alto, Ancho, Posicion and OcultarFiltros are handled by name. Any other
                        ' key is taken as the name of a toolstrip in the top panel.
                        If myClave = "Alto" Then
                            myForm.Height = CInt(myValor)
                        ElseIf myClave = "Ancho" Then
                            myForm.Width = CInt(myValor)
                        ElseIf myClave = "Posicion" Then
                            ' Posicion is stored as "X,Y", as written in
                            ' myAparienciasModiForm_FinGuardado. InStr gives the comma's 1-based
                            ' position: "120,45" has it at 4, so Left takes "120," and Right takes
                            ' the last 2 characters, "45". Both strings are converted implicitly
                            ' into the Point coordinates.
                            myForm.Location = New Point(Strings.Left(myValor, InStr(myValor, ",")), Strings.Right(myValor, Len(myValor) - InStr(myValor, ",")))
                        ElseIf myClave = "OcultarFiltros" Then
                            ' The saved value is CInt(Not Visible), so hidden filters were stored
                            ' as "-1" (True) and visible ones as "0" (False).
                            If CBool(myValor) Then
                                If Not myFormularioBusqueda20 Is Nothing Then
                                    myFormularioBusqueda20.RealizarEfectoAtenuacion = False
                                    ' The fade effect is turned off and drawing suspended while
                                    ' the filter box is made visible and handed to
                                    ' ControlUX.VisibilidadFiltros with the grid.
                                    ControlUX.SuspendDrawing(myFormularioBusqueda20)
                                    myFormularioBusqueda20.GroupBoxFiltros.Visible = True
                                    ControlUX.VisibilidadFiltros(myFormularioBusqueda20.GroupBoxFiltros, myDataGridView, Nothing)
                                    ControlUX.ResumeDrawing(myFormularioBusqueda20)
                                End If
                            End If
                        Else
                            ' es un toolstrip
                            If myFormularioBusqueda20 Is Nothing Then
                                ' Finds the search form lazily, first from Form and then from the
                                ' grid's form, and caches it in the field for the rest of the
                                ' rows.
                                myFormularioBusqueda20 = TryCast(Me.Form, ControlUX.GalvaraFormBusqueda20)
                                If myFormularioBusqueda20 Is Nothing Then
                                    myFormularioBusqueda20 = TryCast(myDataGridView.FindForm, ControlUX.GalvaraFormBusqueda20)
                                End If
                            End If
                            If Not myFormularioBusqueda20 Is Nothing Then
                                ' Finds the toolstrip whose name equals the key. A value of "1"
                                ' shows it and any other value hides it.
                                For Each myToolStrip As ToolStrip In myFormularioBusqueda20.ToolStripContainer.TopToolStripPanel.Controls
                                    If myToolStrip.Name = myClave Then
                                        If myValor = "1" Then
                                            myToolStrip.Visible = True
                                        Else
                                            myToolStrip.Visible = False
                                        End If
                                        ' The context menu entry whose Tag is this toolstrip shows
                                        ' a check image when the strip is visible and no image
                                        ' otherwise. Both loops stop at the first match.
                                        For Each myItem As ToolStripItem In myFormularioBusqueda20.MenuContextualBarra.Items
                                            If Not IsNullOrNothing(TryCast(myItem.Tag, ToolStrip)) Then
                                                If CType(myItem.Tag, ToolStrip).Name = myToolStrip.Name Then
                                                    If myToolStrip.Visible Then
                                                        myItem.Image = My.Resources.CheckSi
                                                    Else
                                                        myItem.Image = Nothing
                                                    End If
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
                ' Cleared for the same reason as the grid view: the table is shared.
                GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = ""

                ' Runs after size and position have been applied.
                If TypeOf myForm Is ControlUX.GalvaraFormBusqueda20 Then
                    CType(myForm, ControlUX.GalvaraFormBusqueda20).ControlarResolucion()
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the appearance management form for this form and grid. The local myForm shadows the
    ''' field, so the host form is reached through Me.myForm. If the host is not an MDI child, the
    ''' editor runs modally and opens its own edit forms modally; otherwise it becomes a non-modal
    ''' child of the main window.
    ''' </summary>
    Public Overridable Sub myMenuGestionApariencias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuGestionApariencias.Click
        Try
            Dim myForm As New Recursos.ConfiguracionAparienciasForm
            myForm.Formulario = Me.myForm.Name
            myForm.NombreGrid = Me.myDataGridView.Name
            myForm.MostrarOpcionesBusqueda = Not Recursos.Comun.Datos.IsNullOrNothing(Me.myFormularioBusqueda20)
            If Me.myForm.MdiParent Is Nothing Then
                myForm.AbrirFormulariosModificacionComoModales = True
                myForm.ShowDialog()
            Else
                myForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myForm.Show()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me.myForm, False)
        End Try
    End Sub

    Private Sub myMenuApariencia_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuApariencia.MouseEnter
        CargarMenuApariencia()
    End Sub

    ''' <summary>
    ''' Saves the current grid layout under the id just saved in the appearance editor. It then
    ''' stores the form's size, position, filter state and each top toolstrip's visibility as
    ''' key/value rows. Finally it reloads both global tables so that the next menu rebuild and
    ''' Apariencia_Click see the new data.
    ''' </summary>
    Private Sub myAparienciasModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myConfiguracionAparienciasModiForm.FinGuardado
        Try
            Dim myParametros As New Datos.GestorParametros

            ' update conf grid
            myParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
            myParametros.Add("@Formulario", myForm.Name)
            myParametros.Add("@NombreGrid", myDataGridView.Name, SqlDbType.VarChar)
            myParametros.Add("@AnchoColumnas", CogeAnchoColumnas, SqlDbType.VarChar)
            myParametros.Add("@OrdenColumnas", CogeOrdenColumnas, SqlDbType.VarChar)
            myParametros.Add("@OrdenadoPor", CogeOrdenacionColumnas, SqlDbType.VarChar)
            myParametros.Add("@MultilineaColumnas", CogeMultilineaColumnas, SqlDbType.VarChar)
            ' Always saved as 0.
            myParametros.Add("@OrdenarAutomaticamente", 0)
            myParametros.Add("@IdConfiguracionGrid", myConfiguracionAparienciasModiForm.Id)
            ' The following calls read the id back from this parameter collection after Execute.
            Execute("up_ConfiguracionGridsNet_Update", myParametros)

            ' el formulario
            GuardarElementoConfiguracion("Alto", CStr(myForm.Height), CInt(myParametros("@IdConfiguracionGrid").Value))
            GuardarElementoConfiguracion("Ancho", CStr(myForm.Width), CInt(myParametros("@IdConfiguracionGrid").Value))
            ' Written as "X,Y", the format that Apariencia_Click parses at the comma.
            GuardarElementoConfiguracion("Posicion", CStr(myForm.Location.X) & "," & CStr(myForm.Location.Y), CInt(myParametros("@IdConfiguracionGrid").Value))
            If Not IsNullOrNothing(myFormularioBusqueda20) Then
                ' CInt(True) is -1 in VB, so hidden filters are stored as "-1" and visible ones as
                ' "0". Apariencia_Click converts the value back with CBool.
                GuardarElementoConfiguracion("OcultarFiltros", CInt(Not myFormularioBusqueda20.GroupBoxFiltros.Visible).ToString, CInt(myParametros("@IdConfiguracionGrid").Value))
            End If

            For Each myToolStrip As ToolStrip In myFormularioBusqueda.ToolStripContainer.TopToolStripPanel.Controls
                ' visibilidad
                GuardarElementoConfiguracion(myToolStrip.Name, IIf(myToolStrip.Visible, 1, 0).ToString, CInt(myParametros("@IdConfiguracionGrid").Value))
                ' posicion
                myToolStrip.Tag = myToolStrip.Tag
            Next

            GLOBAL_ConfiguracionGrids = Datos.Select("up_ConfiguracionGridsNet_Select", "@IdIdentidad", GLOBAL_IdIdentidad)
            GLOBAL_ConfiguracionFormulario = Datos.Select("up_ConfiguracionFormularios_Select", "@IdIdentidad", GLOBAL_IdIdentidad)

        Catch ex As Exception
            ControlErrores.Log(ex, myForm)
        End Try
    End Sub

#End Region

#Region "EXPORTACIONES USUARIO"

    ''' <summary>
    ''' Rebuilds the user exports dropdown. With Completo False no query runs and only the two fixed
    ''' entries remain. The query key is DescripcionInicial for GalvaraFormModi20 forms and the
    ''' form's Text otherwise; Exportaciones_Click uses the same choice to name the source form.
    ''' </summary>
    Private Sub CargarMenuExportacionesUsuario(Optional ByVal Completo As Boolean = True)
        Try
            If Not myMenuExportacionesUsuario Is Nothing Then
                myMenuExportacionesUsuario.DropDownItems.Clear()
                If Completo Then
                    Dim myGalvaraFormModi As ControlUX.GalvaraFormModi20 = TryCast(myForm, ControlUX.GalvaraFormModi20)
                    Dim myMenuItem As ToolStripMenuItem
                    Dim myTabla As DataTable
                    Try
                        If Not myGalvaraFormModi Is Nothing Then
                            myTabla = Datos.Select("up_ExportacionesUsuario_Select", "@Formulario", myGalvaraFormModi.DescripcionInicial)
                        Else
                            myTabla = Datos.Select("up_ExportacionesUsuario_Select", "@Formulario", myForm.Text)
                        End If
                    Catch ex As Exception
                        ' el sp no existe
                        Exit Sub
                    End Try
                    For Each R As DataRow In myTabla.Rows
                        myMenuItem = New ToolStripMenuItem(R("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Resumir16"), New EventHandler(AddressOf Exportaciones_Click))
                        ' Exportaciones_Click opens the existing export for this id.
                        myMenuItem.Tag = R("IdExportacionUsuario")
                        myMenuExportacionesUsuario.DropDownItems.Add(myMenuItem)
                    Next
                End If
                myMenuExportacionesUsuario.DropDownItems.Add("Gestión exportaciones", GLOBAL_ResourceManager.GetObject("Servicio16"), New EventHandler(AddressOf ExportacionesGestion_Click))
                ' Added without a Tag, so Exportaciones_Click treats it as a new export.
                myMenuExportacionesUsuario.DropDownItems.Add("Nueva exportación", GLOBAL_ResourceManager.GetObject("Nuevo16"), New EventHandler(AddressOf Exportaciones_Click))
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the export editor on the grid's data. It does nothing but warn when the grid has no
    ''' rows. It returns silently when the data source is neither a DataTable nor a DataView.
    ''' </summary>
    Private Sub Exportaciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myTabla As DataTable = Nothing
        Dim myView As DataView = Nothing
        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para exportar.", vbInformation, "Atención")
        Else
            myTabla = TryCast(myDataSource, DataTable)
            If myTabla Is Nothing Then
                myView = TryCast(myDataSource, DataView)
                If myView Is Nothing Then
                    Exit Sub
                End If
                ' A DataView is copied to a table, so the copy holds only the rows and order the
                ' view exposes.
                myTabla = myView.ToTable
            End If
            Dim myFormularioModi As New ExportacionesUsuarioModiForm
            If Not (CType(sender, ToolStripMenuItem)).Tag Is Nothing Then
                myFormularioModi.Id = CInt(CType(sender, ToolStripMenuItem).Tag)
                ' An existing export is opened only when all of its columns exist in the grid;
                ' otherwise the editor is discarded.
                If Not VerificarExistenciaColumnasExportacion(myFormularioModi.Id) Then
                    MsgBox("No se puede mostrar la exportación por que hay columnas que no existen en el grid.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Exportaciones")
                    myFormularioModi = Nothing
                    Exit Sub
                End If
            End If
            Dim myGalvaraFormModi As ControlUX.GalvaraFormModi20 = TryCast(myForm, ControlUX.GalvaraFormModi20)
            If Not myGalvaraFormModi Is Nothing Then
                myFormularioModi.NombreFormularioProcedencia = myGalvaraFormModi.DescripcionInicial
            Else
                myFormularioModi.NombreFormularioProcedencia = myForm.Text
            End If
            myFormularioModi.DataGridGeneral = myDataGridView
            myFormularioModi.DataTableGeneral = myTabla
            ' Subscribes the editor so that RecalculaResultadosNuevos runs whenever the grid's
            ' data source is replaced. Removing the handler first leaves at most one subscription
            ' for this delegate.
            RemoveHandler myDataGridView.DataSourceChanged, AddressOf myFormularioModi.RecalculaResultadosNuevos
            AddHandler myDataGridView.DataSourceChanged, AddressOf myFormularioModi.RecalculaResultadosNuevos
            myFormularioModi.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myFormularioModi.Show()
        End If
    End Sub

#End Region

End Class
