' Builds and handles the grid context-menu entries tied to the selected record: field-specific
' entries, notifications, observations, and marker values for scoring and criteria. The builders
' query stored procedures through Datos and turn each returned row into a ToolStripMenuItem,
' storing the ids its click handler needs in Tag. The click handlers read those tags, or the
' current record via CogeRegistro(myRegistroActual), and open forms or controls, mostly created by
' reflection from assemblies under GLOBAL_Ruta and shown inside
' GLOBAL_FormularioPrincipalInstancia. Each handler switches the owning form (Me.myForm) to the
' wait cursor, switches it back on both success and failure, and logs exceptions instead of
' raising them.
Imports System.Reflection
Imports Recursos.Comun
Partial Public Class MenuGrid
    Inherits ContextMenuStrip


    ''' <summary>
    ''' Fills myMenuCamposEspecificos with one parent item per field-type row, one child per row of
    ''' that field's lookup procedure, and a final show/hide entry. Nothing is built when
    ''' myFormBusqueda20 is Nothing.
    ''' </summary>
    Private Sub CargarSubMenusCamposEspecificos()

        Dim CadenaIdsCampoEspecificoTipoPropietario As String = ""

        Try
            If myFormularioBusqueda20 IsNot Nothing Then

                ' The primary id always comes first, and any extra ids follow after a comma. With
                ' a primary id of 12 and the helper returning "34,56", the string becomes
                ' "12,34,56".
                CadenaIdsCampoEspecificoTipoPropietario = myFormularioBusqueda20.InformacionCamposEspecificos.IdCampoEspecificoTipoPropietario.ToString()

                If myFormularioBusqueda20.InformacionCamposEspecificos.ListaIdCampoEspecificoTipoPropietario.Count > 0 Then
                    CadenaIdsCampoEspecificoTipoPropietario += "," + Datos.CogeCadenaValores(myFormularioBusqueda20.InformacionCamposEspecificos.ListaIdCampoEspecificoTipoPropietario, ","c) 'ESTO SERIA DESDE MARCADORES AVANZADOS
                End If

                ' Strips a single leading comma so the parameter starts with an id, for example
                ' ",34,56" becomes "34,56".
                If Trim(CadenaIdsCampoEspecificoTipoPropietario(0)) = "," Then
                    CadenaIdsCampoEspecificoTipoPropietario = Microsoft.VisualBasic.Right(CadenaIdsCampoEspecificoTipoPropietario, Len(CadenaIdsCampoEspecificoTipoPropietario) - 1)
                End If

                If CadenaIdsCampoEspecificoTipoPropietario = String.Empty Then
                    Exit Sub
                End If

                ' The whole comma-separated string goes to the procedure as one parameter, so a
                ' single query returns the rows for every id.
                Dim myDataTableCamposEspecificos As DataTable = Datos.Select("up_CamposEspecificosTiposPropietarios_Select", "@CadenaIdsCampoEspecificoTipoPropietario", CadenaIdsCampoEspecificoTipoPropietario)

                For Each myDataRowCampoEspecifico As DataRow In myDataTableCamposEspecificos.Rows

                    With myDataRowCampoEspecifico

                        Dim myMenuPadreCampoEspecifico As ToolStripMenuItem
                        ' The Tag holds the field-type id, which
                        ' CamposEspecificoTipoPropietario_Click converts with CInt. That handler
                        ' only acts when this parent ends up with no children.
                        myMenuPadreCampoEspecifico = New ToolStripMenuItem(.Item("Nombre").ToString(), CType(GLOBAL_ResourceManager.GetObject("PuntoVerde16"), Image), AddressOf CamposEspecificoTipoPropietario_Click)
                        myMenuPadreCampoEspecifico.Tag = .Item("IdCampoEspecificoTipoPropietario")
                        myMenuCamposEspecificos.DropDownItems.Add(myMenuPadreCampoEspecifico)

                        ' A field is skipped when the procedure or the display column name is
                        ' empty. The parent item was already added
                        ' above, so a skipped field still shows up as a clickable entry.
                        If CStr(Datos.IsNullOrNothing(.Item("ProcedimientoTablaPropietarioCampo"), String.Empty)) = String.Empty OrElse CStr(Datos.IsNullOrNothing(.Item("CampoMostrarTablaPropietarioCampo"), String.Empty)) = String.Empty Then
                            Continue For
                        End If

                        ' The procedure name is read from the row and executed with no parameters.
                        ' Each row it returns becomes a child of the parent item.
                        Dim myDataTableTablaPropietarioCampo As DataTable = Datos.Select(.Item("ProcedimientoTablaPropietarioCampo").ToString())

                        If myDataTableTablaPropietarioCampo IsNot Nothing AndAlso myDataTableTablaPropietarioCampo.Rows.Count > 0 Then

                            For Each myDataRowTablaPropietarioCampo As DataRow In myDataTableTablaPropietarioCampo.Rows

                                Dim myMenuHijoTipo As ToolStripMenuItem
                                ' The child's caption comes from the column whose name is stored
                                ' in CampoMostrarTablaPropietarioCampo, so that column must exist
                                ' in the lookup result.
                                myMenuHijoTipo = New ToolStripMenuItem(myDataRowTablaPropietarioCampo.Item(.Item("CampoMostrarTablaPropietarioCampo").ToString()).ToString(), CType(GLOBAL_ResourceManager.GetObject("Portapapeles16"), Image), AddressOf CamposEspecificoTipo_Click)
                                ' CamposEspecificoTipo_Click splits this Tag on "-" and reads only
                                ' parts 0 and 1, converting both with CInt. The id column named in
                                ' CampoIdTablaPropietarioCampo must therefore hold integers.
                                myMenuHijoTipo.Tag = CStr(.Item("IdCampoEspecificoTipoPropietario")) + "-" + CStr(myDataRowTablaPropietarioCampo.Item(CStr(Datos.IsNull(.Item("CampoIdTablaPropietarioCampo"), "")))) 'primero campoespecifico tipo propietario despues el id de la tabla del propietarioso por ejemplo: Caso: 23-123443
                                myMenuPadreCampoEspecifico.DropDownItems.Add(myMenuHijoTipo)

                            Next

                        End If

                    End With
                Next
                ' Added after the loop, so this entry is always last, even when the query returned
                ' no rows. Its click goes straight to the search form's own show/hide handler.
                Dim myMenuPadreCampoEspecificoAyuda As ToolStripMenuItem
                myMenuPadreCampoEspecificoAyuda = New ToolStripMenuItem("Ver / Ocultar campos específicos", CType(GLOBAL_ResourceManager.GetObject("PuntoVerde16"), Image), AddressOf myFormularioBusqueda20.myBotonVerCamposEspecificos_Click)
                myMenuCamposEspecificos.DropDownItems.Add(myMenuPadreCampoEspecificoAyuda)
            End If
        Catch ex As Exception
            ' Items are added one by one, so entries built before a failure stay in the menu.
            ControlErrores.LogModulo(ex, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the field-specific edit form for a field type that has no owner record chosen. It is
    ''' reached from parent items built in CargarSubMenusCamposEspecificos.
    ''' </summary>
    Private Sub CamposEspecificoTipoPropietario_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' This local myForm holds the new form instance. Me.myForm, used for the cursor, is the
        ' class field for the form that owns the grid.
        Dim myForm As New Object
        Dim myType As Type = Nothing

        Try

            ' A parent that received children acts only as a submenu, so clicking it opens
            ' nothing.
            If CType(sender, ToolStripMenuItem).DropDownItems.Count > 0 Then
                Exit Sub
            End If

            Me.myForm.Cursor = Cursors.WaitCursor

            ' The form type is loaded by name from General.dll in GLOBAL_Ruta. The reflection
            ' calls below rely on myForm and myType as this helper leaves them.
            Comun.ControlUX.InstanciarObjetoSinReferencia(myForm, myType, GLOBAL_Ruta + "\General.dll", "CamposEspecificosModiForm")
            ' Passes owner id 0, whereas CamposEspecificoTipo_Click passes the owner id parsed
            ' from its tag.
            myType.GetProperty("IdPropietario").SetValue(myForm, 0, Nothing)
            myType.GetProperty("IdCampoEspecificoTipoPropietario").SetValue(myForm, CInt(CType(sender, ToolStripMenuItem).Tag), Nothing)
            myType.GetProperty("Text").SetValue(myForm, CType(sender, ToolStripMenuItem).Text, Nothing)

            ' Shown as an MDI child of the main window, not as a modal dialog.
            CType(myForm, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia
            CType(myForm, Form).Show()
            Me.myForm.Cursor = Cursors.Default

        Catch ex As Exception
            ' Restores the cursor so a failure does not leave the owning form stuck on the wait
            ' cursor.
            If Me.myForm IsNot Nothing Then Me.myForm.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the field-specific edit form for one owner record chosen from a child item. Both ids
    ''' come from the child's Tag.
    ''' </summary>
    Private Sub CamposEspecificoTipo_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim myForm As New Object
        Dim myType As Type = Nothing

        Try

            Me.myForm.Cursor = Cursors.WaitCursor

            Comun.ControlUX.InstanciarObjetoSinReferencia(myForm, myType, GLOBAL_Ruta + "\General.dll", "CamposEspecificosModiForm")

            ' A tag of "23-123443" splits into ("23", "123443"). Part 0 is the field-type id and
            ' part 1 is the owner record id.
            Dim IdsDatosEnviar() As String = Split(CStr(CType(sender, ToolStripMenuItem).Tag), "-")
            Dim IdCampoEspecificoTipoPropietario As Integer = CInt(IdsDatosEnviar(0))
            Dim IdPropietario As Integer = CInt(IdsDatosEnviar(1))

            myType.GetProperty("IdPropietario").SetValue(myForm, IdPropietario, Nothing)
            myType.GetProperty("IdCampoEspecificoTipoPropietario").SetValue(myForm, IdCampoEspecificoTipoPropietario, Nothing)
            ' The window title joins the parent's caption and the child's caption, as in "Field:
            ' Value".
            myType.GetProperty("Text").SetValue(myForm, CType(sender, ToolStripMenuItem).OwnerItem.Text + ": " + CType(sender, ToolStripMenuItem).Text, Nothing)

            CType(myForm, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia
            CType(myForm, Form).Show()
            Me.myForm.Cursor = Cursors.Default

        Catch ex As Exception
            If Me.myForm IsNot Nothing Then Me.myForm.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the notification template form from DevExpressControles.dll for the grid's current
    ''' record.
    ''' </summary>
    Private Sub myMenuNotificaciones_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuNotificaciones.Click

        Dim myFormBusqueda As Comun.ControlUX.GalvaraFormBusqueda
        Dim myFormNotificaciones As New Object
        Dim myType As Type = Nothing

        Try

            If CType(sender, ToolStripMenuItem).DropDownItems.Count > 0 Then
                Exit Sub
            End If

            ' Only a GalvaraFormBusqueda supplies InformacionNotificaciones. Any other owner, or
            ' having no current record, ends the handler silently.
            myFormBusqueda = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda)

            If myFormBusqueda Is Nothing OrElse myRegistroActual Is Nothing Then
                Exit Sub
            End If

            Me.myForm.Cursor = Cursors.WaitCursor

            ' This row supplies the id, description and, optionally, company columns whose names
            ' are configured in InformacionNotificaciones.
            Dim myDataRow As DataRow = Comun.ControlUX.CogeRegistro(myRegistroActual)

            Comun.ControlUX.InstanciarObjetoSinReferencia(myFormNotificaciones, myType, GLOBAL_Ruta + "\DevExpressControles.dll", "NotificacionesPlantillasModiForm")
            myType.GetProperty("IdTipo").SetValue(myFormNotificaciones, myFormBusqueda.InformacionNotificaciones.IdTipo, Nothing)
            myType.GetProperty("IdRegistro").SetValue(myFormNotificaciones, CInt(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoIdRegistro)), Nothing)
            myType.GetProperty("DescripcionRegistro").SetValue(myFormNotificaciones, CStr(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoDescripcionRegistro)), Nothing)
            ' The grid and the owning form's name are passed too, so the notification form can
            ' refer back to where it was opened.
            myType.GetProperty("DataGridView").SetValue(myFormNotificaciones, myDataGridView, Nothing)
            myType.GetProperty("FormularioPadre").SetValue(myFormNotificaciones, myForm.Name, Nothing)

            ' IdSociedad is set only when a company column name is configured. Otherwise the
            ' property keeps whatever value the form gives it.
            If myFormBusqueda.InformacionNotificaciones.CampoIdSociedad IsNot Nothing AndAlso myFormBusqueda.InformacionNotificaciones.CampoIdSociedad.Length > 0 Then
                myType.GetProperty("IdSociedad").SetValue(myFormNotificaciones, CInt(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoIdSociedad)), Nothing)
            End If

            CType(myFormNotificaciones, Form).MdiParent = GLOBAL_FormularioPrincipalInstancia
            CType(myFormNotificaciones, Form).Show()
            Me.myForm.Cursor = Cursors.Default

        Catch ex As Exception
            If Me.myForm IsNot Nothing Then Me.myForm.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Starts a new notification through the assistant control on the main window. An existing one
    ''' is reused; otherwise a centred one is created.
    ''' </summary>
    Private Sub myMenuNotificacionesNuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuNotificacionesNuevo.Click

        Dim myControlAsistente As New Object
        Dim myFormBusqueda As Comun.ControlUX.GalvaraFormBusqueda
        Dim myType As Type = Nothing
        Dim myDataRow As DataRow
        Dim myAssembly As [Assembly]

        Try

            If CType(sender, ToolStripMenuItem).DropDownItems.Count > 0 Then
                Exit Sub
            End If

            myFormBusqueda = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda)

            If myFormBusqueda Is Nothing OrElse myRegistroActual Is Nothing Then
                Exit Sub
            End If

            myDataRow = Comun.ControlUX.CogeRegistro(myRegistroActual)

            ' Controls are matched by type name. The first "ControlAsistente" found ends the
            ' handler on every path inside this block.
            For Each myControl As Control In GLOBAL_FormularioPrincipalInstancia.Controls

                If TypeName(myControl) = "ControlAsistente" Then

                    ' The assembly's type is needed to set the assistant's properties and call
                    ' ClickNuevo by reflection, because the control is only known here as a
                    ' Control.
                    If My.Computer.FileSystem.FileExists(GLOBAL_Ruta + "\RecursosBP.dll") Then

                        myAssembly = [Assembly].LoadFrom(GLOBAL_Ruta + "\RecursosBP.dll")

                        For Each myTypeAsistente As Type In myAssembly.GetTypes()

                            ' The first class whose full name ends in ".ControlAsistente" is used.
                            ' Its properties are set on the existing control before ClickNuevo
                            ' runs.
                            If myTypeAsistente.IsClass AndAlso myTypeAsistente.FullName.EndsWith(".ControlAsistente") Then
                                myTypeAsistente.GetProperty("IdTipo").SetValue(myControl, myFormBusqueda.InformacionNotificaciones.IdTipo, Nothing)
                                myTypeAsistente.GetProperty("DescripcionTipo").SetValue(myControl, myFormBusqueda.Text, Nothing)
                                myTypeAsistente.GetProperty("IdRegistro").SetValue(myControl, CInt(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoIdRegistro)), Nothing)
                                myTypeAsistente.GetProperty("DescripcionRegistro").SetValue(myControl, CStr(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoDescripcionRegistro)), Nothing)
                                myTypeAsistente.GetMethod("BringToFront").Invoke(myControl, Nothing)
                                myTypeAsistente.GetMethod("Focus").Invoke(myControl, Nothing)
                                myTypeAsistente.GetMethod("ClickNuevo").Invoke(myControl, Nothing)
                                Exit Sub
                            End If

                        Next

                    End If

                    ' Reached when RecursosBP.dll is absent or holds no matching type. The control
                    ' is only raised and focused, and its record data stays as it was.
                    myControl.BringToFront()
                    myControl.Focus()
                    Exit Sub

                End If

            Next

            ' Reached only when the main window has no assistant control yet.
            Me.myForm.Cursor = Cursors.WaitCursor

            Comun.ControlUX.InstanciarObjetoSinReferencia(myControlAsistente, myType, GLOBAL_Ruta + "\RecursosBP.dll", "ControlAsistente")
            myType.GetProperty("TituloControl").SetValue(myControlAsistente, "Notificaciones", Nothing)
            myType.GetProperty("IdTipo").SetValue(myControlAsistente, myFormBusqueda.InformacionNotificaciones.IdTipo, Nothing)
            myType.GetProperty("DescripcionTipo").SetValue(myControlAsistente, myFormBusqueda.Text, Nothing)
            myType.GetProperty("IdRegistro").SetValue(myControlAsistente, CInt(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoIdRegistro)), Nothing)
            myType.GetProperty("DescripcionRegistro").SetValue(myControlAsistente, CStr(myDataRow.Item(myFormBusqueda.InformacionNotificaciones.CampoDescripcionRegistro)), Nothing)
            myType.GetProperty("AnimacionActivada").SetValue(myControlAsistente, False, Nothing)
            ' Centres the control: with a window height of 800 and a control height of 300, Top =
            ' 400 - 150 = 250. CInt rounds any .5 result to the nearest even number.
            myType.GetProperty("Top").SetValue(myControlAsistente, CInt(GLOBAL_FormularioPrincipalInstancia.Height / 2 - CType(myControlAsistente, Control).Height / 2), Nothing)
            myType.GetProperty("Left").SetValue(myControlAsistente, CInt(GLOBAL_FormularioPrincipalInstancia.Width / 2 - CType(myControlAsistente, Control).Width / 2), Nothing)

            ' Added to the main window before BringToFront and Focus, which need a parent. Once
            ' added, a later click finds it through the scan above.
            GLOBAL_FormularioPrincipalInstancia.Controls.Add(CType(myControlAsistente, Control))

            myType.GetMethod("BringToFront").Invoke(myControlAsistente, Nothing)
            myType.GetMethod("Focus").Invoke(myControlAsistente, Nothing)
            myType.GetMethod("ClickNuevo").Invoke(myControlAsistente, Nothing)

            Me.myForm.Cursor = Cursors.Default

        Catch ex As Exception
            If Me.myForm IsNot Nothing Then Me.myForm.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the observations form for the current record. It uses the ObservacionesModiForm type
    ''' directly rather than loading it by reflection.
    ''' </summary>
    Private Sub myMenuObservaciones_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuObservaciones.Click

        Dim myFormBusqueda As Comun.ControlUX.GalvaraFormBusqueda
        ' The form is created when declared, so it is built even when the handler exits early
        ' without showing it.
        Dim myObservacionesModiForm As New ObservacionesModiForm

        Try

            If CType(sender, ToolStripMenuItem).DropDownItems.Count > 0 Then
                Exit Sub
            End If

            myFormBusqueda = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda)

            If myFormBusqueda Is Nothing OrElse myRegistroActual Is Nothing Then
                Exit Sub
            End If

            Me.myForm.Cursor = Cursors.WaitCursor

            Dim myDataRow As DataRow = Comun.ControlUX.CogeRegistro(myRegistroActual)

            myObservacionesModiForm.IdTipoPropietario = myFormBusqueda.InformacionObservaciones.IdTipoPropietario
            ' The owner id is read from the column named by NombreIdRegistro, not from the
            ' notifications configuration.
            myObservacionesModiForm.IdPropietario = CInt(myDataRow.Item(myFormBusqueda.NombreIdRegistro))
            myObservacionesModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myObservacionesModiForm.Show()

            Me.myForm.Cursor = Cursors.Default

        Catch ex As Exception
            If Me.myForm IsNot Nothing Then Me.myForm.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the menu's native window handle only when none exists, so calls after the first do
    ''' nothing.
    ''' </summary>
    Public Sub CrearHandle()

        Try
            If Not Me.IsHandleCreated Then
                Me.CreateHandle()
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Each call adds another subscription, so a second call without RemoveHandlerDataTable makes
    ''' myDataTable_RowChanged run twice per change. Calls to this method and RemoveHandlerDataTable
    ''' must be paired.
    ''' </summary>
    Public Sub AddHandlerDataTable()
        AddHandler myDataTable.RowChanged, AddressOf myDataTable_RowChanged
    End Sub

    Public Sub RemoveHandlerDataTable()
        RemoveHandler myDataTable.RowChanged, AddressOf myDataTable_RowChanged
    End Sub

    ''' <summary>
    ''' Inserts up to three kinds of marker menus at the top of the context menu: scoring, criteria,
    ''' and one per active advanced marker. Each menu offers "Sin asignar" plus one coloured entry
    ''' per marker value.
    ''' </summary>
    Private Sub CargarMenuMarcador()

        Dim IdMarcador As Integer
        Dim myBitmap As Bitmap
        Dim myGraphics As Graphics
        Dim myDataTableMarcador As DataTable
        Dim myFormBusqueda As Comun.ControlUX.GalvaraFormBusqueda
        Dim myMenuMarcador As ToolStripMenuItem
        Dim myMenuValor As ToolStripMenuItem

        Try

            myFormBusqueda = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda)

            If myFormBusqueda.InformacionPunteos.ModuloActivo AndAlso myFormBusqueda.InformacionPunteos.IdMarcadorActivo > 0 Then

                IdMarcador = myFormBusqueda.InformacionPunteos.IdMarcadorActivo
                ' A menu is built only when the marker has at least one value row. The marker's
                ' name is read from the first row.
                myDataTableMarcador = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", IdMarcador)

                If myDataTableMarcador IsNot Nothing AndAlso myDataTableMarcador.Rows.Count > 0 Then

                    myMenuMarcador = New ToolStripMenuItem
                    myMenuMarcador.Text = "Puntear " + CStr(myDataTableMarcador.Rows(0).Item("Marcador"))
                    myMenuMarcador.Image = CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image)
                    ' Insert(0) puts the item at the top. Because criteria and advanced menus are
                    ' inserted afterwards at index 0 too, the final order from the top is the
                    ' advanced menus, then criteria, then scoring.
                    Me.Items.Insert(0, myMenuMarcador)

                    ' This entry has no Tag, while each value entry carries its IdMarcadorValor.
                    ' The click handler tells the two apart by that difference.
                    myMenuValor = New ToolStripMenuItem("Sin asignar", Nothing, AddressOf AsignarPunteosMenu_Click)
                    myMenuMarcador.DropDownItems.Add(myMenuValor)

                    For Each myDataRowValor As DataRow In myDataTableMarcador.Rows
                        ' Draws a 12x12 swatch of the value's colour. The integer is read as
                        ' packed ARGB, so its top byte sets opacity. The bitmap is kept as the
                        ' item image, so it is not disposed here.
                        myBitmap = New Bitmap(12, 12)
                        myGraphics = Graphics.FromImage(myBitmap)
                        Using myBrush As New SolidBrush(Color.FromArgb(CInt(myDataRowValor.Item("Color"))))
                            myGraphics.FillRectangle(myBrush, 0, 0, 12, 12)
                        End Using
                        myGraphics.Dispose()

                        myMenuValor = New ToolStripMenuItem(myDataRowValor.Item("Nombre").ToString(), myBitmap, AddressOf AsignarPunteosMenu_Click)
                        myMenuValor.Tag = myDataRowValor.Item("IdMarcadorValor")
                        myMenuMarcador.DropDownItems.Add(myMenuValor)
                    Next

                End If

            End If

            ' Same construction as the scoring menu, but it reads the criteria module's active
            ' marker and is wired to AsignarCriteriosMenu_Click.
            If myFormBusqueda.InformacionCriterios.ModuloActivo AndAlso myFormBusqueda.InformacionCriterios.IdMarcadorActivo > 0 Then

                IdMarcador = myFormBusqueda.InformacionCriterios.IdMarcadorActivo
                myDataTableMarcador = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", IdMarcador)

                If myDataTableMarcador IsNot Nothing AndAlso myDataTableMarcador.Rows.Count > 0 Then

                    myMenuMarcador = New ToolStripMenuItem
                    myMenuMarcador.Text = "Asignar criterio " + CStr(myDataTableMarcador.Rows(0).Item("Marcador"))
                    myMenuMarcador.Image = CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image)
                    Me.Items.Insert(0, myMenuMarcador)

                    myMenuValor = New ToolStripMenuItem("Sin asignar", Nothing, AddressOf AsignarCriteriosMenu_Click)
                    myMenuMarcador.DropDownItems.Add(myMenuValor)

                    For Each myDataRowValor As DataRow In myDataTableMarcador.Rows
                        myBitmap = New Bitmap(12, 12)
                        myGraphics = Graphics.FromImage(myBitmap)
                        Using myBrush As New SolidBrush(Color.FromArgb(CInt(myDataRowValor.Item("Color"))))
                            myGraphics.FillRectangle(myBrush, 0, 0, 12, 12)
                        End Using
                        myGraphics.Dispose()

                        myMenuValor = New ToolStripMenuItem(myDataRowValor.Item("Nombre").ToString(), myBitmap, AddressOf AsignarCriteriosMenu_Click)
                        myMenuValor.Tag = myDataRowValor.Item("IdMarcadorValor")
                        myMenuMarcador.DropDownItems.Add(myMenuValor)
                    Next

                End If

            End If

            If myFormBusqueda.InformacionPunteosAvanzados.ModuloActivo AndAlso myFormBusqueda.InformacionPunteosAvanzados.IdsMarcadoresActivos.Count > 0 Then

                ' Builds one menu per key of IdsMarcadoresActivos. Keys whose marker has no value
                ' rows add nothing.
                For Each IdMarcadorAvanzado As Integer In myFormBusqueda.InformacionPunteosAvanzados.IdsMarcadoresActivos.Keys

                    myDataTableMarcador = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", IdMarcadorAvanzado)

                    If myDataTableMarcador IsNot Nothing AndAlso myDataTableMarcador.Rows.Count > 0 Then

                        myMenuMarcador = New ToolStripMenuItem
                        ' Unlike the single-marker menus, the parent's Tag stores the marker id,
                        ' because several advanced marker menus can exist at once.
                        myMenuMarcador.Tag = IdMarcadorAvanzado
                        myMenuMarcador.Text = "Asignar punteo avanzado " + CStr(myDataTableMarcador.Rows(0).Item("Marcador"))
                        myMenuMarcador.Image = CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image)
                        Me.Items.Insert(0, myMenuMarcador)

                        myMenuValor = New ToolStripMenuItem("Sin asignar", Nothing, AddressOf AsignarPunteosAvanzadosMenu_Click)
                        myMenuMarcador.DropDownItems.Add(myMenuValor)

                        For Each myDataRowValor As DataRow In myDataTableMarcador.Rows
                            myBitmap = New Bitmap(12, 12)
                            myGraphics = Graphics.FromImage(myBitmap)
                            Using myBrush As New SolidBrush(Color.FromArgb(CInt(myDataRowValor.Item("Color"))))
                                myGraphics.FillRectangle(myBrush, 0, 0, 12, 12)
                            End Using
                            myGraphics.Dispose()

                            myMenuValor = New ToolStripMenuItem(myDataRowValor.Item("Nombre").ToString(), myBitmap, AddressOf AsignarPunteosAvanzadosMenu_Click)
                            myMenuValor.Tag = myDataRowValor.Item("IdMarcadorValor")
                            myMenuMarcador.DropDownItems.Add(myMenuValor)
                        Next

                    End If

                Next

            End If

        Catch ex As Exception
            ' Menus inserted before a failure stay in place. This method logs through Log with the
            ' owning form, not LogModulo with the menu.
            Comun.ControlErrores.Log(ex, myForm)
        End Try

    End Sub
End Class
