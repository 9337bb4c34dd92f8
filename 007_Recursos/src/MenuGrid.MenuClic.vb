' Handles the clicks of a grid's context menu: opening email and correspondence forms loaded by
' reflection, filtering, sorting and hiding data, printing, and saving the grid and form layout.
' Quick filters and sorts pass a filter or sort expression to ManejarVistaDeDatos. The filter and
' sort dialogs get the menu, grid and current column, run while bModificandoDataSource is set, and
' then raise VistaModificada. Saving either opens an appearance form or writes layout values
' through stored procedures, then merges the rows read back into GLOBAL_ConfiguracionFormulario.
Imports Recursos.Comun
Imports System.Drawing.Printing
Imports Recursos.Comun.ControlUX

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region "Menu clic"

    Public Overridable Sub myMenuGenerarCorreo_Click(sender As Object, e As EventArgs) Handles myMenuGenerarCorreo.Click
        Dim oCorreo As New Object
        Dim tType As Type = Nothing

        Try
            ' A missing data source, or one with zero rows whether it is a DataView or a
            ' DataTable, stops here with a message before any external form is loaded.
            If myDataGridView.DataSource Is Nothing OrElse If(TypeOf myDataGridView.DataSource Is DataView, CType(myDataGridView.DataSource, DataView).Count, CType(myDataGridView.DataSource, DataTable).Rows.Count) = 0 Then

                MsgBox("Seleccione al menos un registro.", MsgBoxStyle.Information, "Generar correos")
                Exit Sub
            End If

            myForm.Cursor = Cursors.WaitCursor
            ' The form type is found at run time by name in DevExpressControles.dll under
            ' GLOBAL_Ruta, so this project needs no compile-time reference to it. oCorreo and
            ' tType come back filled for the reflection calls that follow.
            InstanciarObjetoSinReferencia(oCorreo, tType, Declaraciones.GLOBAL_Ruta + "\DevExpressControles.dll", "GenerarCorreosDevExpressForm")

            ' Properties are set by name. If a name is not found, GetProperty returns Nothing, the
            ' SetValue call throws, and the catch below logs the error.
            tType.GetProperty("DataGridView").SetValue(oCorreo, myDataGridView)
            tType.GetProperty("DesdeInformes").SetValue(oCorreo, False)
            tType.GetProperty("FormularioPadre").SetValue(oCorreo, myForm.Name)
            ' These casts require the host form to be a GalvaraFormBusqueda20; any other form
            ' ends in a logged InvalidCastException.
            tType.GetProperty("NombreId").SetValue(oCorreo, CType(myForm, GalvaraFormBusqueda20).NombreIdRegistro)
            tType.GetProperty("NombreCampoDescripcion").SetValue(oCorreo, CType(myForm, GalvaraFormBusqueda20).InformacionInformes.CampoIdentificador)
            tType.GetProperty("IdTipoPropietario").SetValue(oCorreo, CType(myForm, GalvaraFormBusqueda20).InformacionArchivos.IdTipoPropietario)
            tType.GetProperty("ColumnaEmail").SetValue(oCorreo, CType(myForm, GalvaraFormBusqueda20).InformacionInformes.CampoEmail)
            ' ShowDialog blocks, so the default cursor returns only after the email form closes.
            CType(oCorreo, Form).ShowDialog()

            myForm.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuGenerarCorrespondencia_Click(sender As Object, e As EventArgs) Handles myMenuGenerarCorrespondencia.Click
        Dim oCorrespondencia As New Object
        Dim tType As Type = Nothing

        Try
            myForm.Cursor = Cursors.WaitCursor
            ' Loaded the same way as the email form, but this one takes only the grid and the
            ' parent form name.
            InstanciarObjetoSinReferencia(oCorrespondencia, tType, Declaraciones.GLOBAL_Ruta + "\DevExpressControles.dll", "CorrespondenciaForm")

            tType.GetProperty("DataGridView").SetValue(oCorrespondencia, myDataGridView)
            tType.GetProperty("FormularioPadre").SetValue(oCorrespondencia, myForm.Name)
            ' Shown as a non-modal MDI child of the main window, so the cursor is reset as soon as
            ' it appears.
            CType(oCorrespondencia, Form).MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia

            CType(oCorrespondencia, Form).Show()
            myForm.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuFiltrarPintarLineas_Click(sender As Object, e As EventArgs) Handles myMenuFiltrarPintar.Click
        Dim myNombreCampoFecha As String = String.Empty
        Dim formFiltrar As FiltrarConfigForm
        Try
            ' The dialog works on this menu's live state (grid, data source, current column and
            ' cell, column value list) rather than on copies passed back afterwards.
            formFiltrar = New FiltrarConfigForm()

            formFiltrar.MenuGrid = Me
            formFiltrar.Grid = myDataGridView
            formFiltrar.DataSource = myDataSource
            formFiltrar.ColumnaActual = myColumnaActual
            formFiltrar.ListColumnaValorInfo = myListColumnaValorInfo
            formFiltrar.CeldaActual = myCeldaActual
            ' The flag stays raised only while the modal dialog is open, so code that checks it
            ' can tell the dialog is changing the data source.
            bModificandoDataSource = True
            formFiltrar.ShowDialog()
            bModificandoDataSource = False
            formFiltrar.Dispose()
            ' Raised after every dialog close, even one that changed nothing.
            RaiseEvent VistaModificada(sender, e) 'Levantar el evento de control de cambio de vista.
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuFiltrarSeleccion_Click(sender As Object, e As EventArgs) Handles myMenuFiltrarSeleccion.Click
        Dim myRow As DataRow
        Dim myContenido As Object = Nothing
        Try
            ' Only DataTable and DataView sources support the row lookup and filter expressions
            ' used below.
            If TypeName(myDataGridView.DataSource) <> "DataTable" AndAlso TypeName(myDataGridView.DataSource) <> "DataView" Then Exit Sub
            myRow = CogeRegistroActual(myDataGridView)


            ' A null cell becomes NullKey, so null values can be compared as text against other
            ' cells.
            myContenido = IsNullOrNothing(myRow(myColumnaActual.DataPropertyName), NullKey)

            If bOcultarColumnas Then 'Ocultar filas con el valor actual.
                ' The current cell is cleared first because a bound grid will not hide the row
                ' that holds the current position.
                myDataGridView.CurrentCell = Nothing
                For Each Fila As DataGridViewRow In myDataGridView.Rows
                    ' Rows are compared as text, with nulls also mapped to NullKey, so a null
                    ' selection shows only null rows.
                    If CType(IsNullOrNothing(Fila.Cells(myColumnaActual.Name).Value, NullKey), String) = CogeTextoSinNulos(myContenido) Then
                        Fila.Visible = True
                    Else
                        Fila.Visible = False
                    End If

                Next
            Else 'Filtrar filas con el valor actual
                ' Nulls need IS NULL because an equality test in a DataView filter never matches
                ' them.
                If CogeTextoSinNulos(myContenido) = NullKey Then
                    ManejarVistaDeDatos("[" + myColumnaActual.DataPropertyName + "] IS NULL", String.Empty)
                Else
                    ' Single quotes are doubled to keep the literal intact. For example, the value
                    ' O'Neil in column Apellido gives [Apellido] = 'O''Neil'.
                    ManejarVistaDeDatos("[" + myColumnaActual.DataPropertyName + "] = '" + Replace(CogeTextoSinNulos(myContenido), "'", "''") + "'", String.Empty)
                End If
            End If
        Catch ex As Exception
            Log(ex, myForm, True, "[myMenuFiltrarSeleccion_Click]")
        End Try
    End Sub

    Public Overridable Sub myMenuGuardarConf_Click(sender As Object, e As EventArgs) Handles myMenuGuardarConf.Click
        Dim dtResultadosActual As DataTable
        Dim oGestorParametros As Datos.GestorParametros
        Dim existe As Boolean

        Try
            ' Skipped in the designer, where there is no database session.
            If GLOBAL_TiempoDiseno Then Exit Sub

            ' Application id 2 opens the appearance editor instead of saving directly.
            If GLOBAL_IdAplicacion = 2 Then
                myConfiguracionAparienciasModiForm = New ConfiguracionAparienciasModiForm()

                myConfiguracionAparienciasModiForm.Formulario = myForm.Name
                myConfiguracionAparienciasModiForm.NombreGrid = myDataGridView.Name
                myConfiguracionAparienciasModiForm.MostrarOpcionesBusqueda = Not IsNullOrNothing(myFormularioBusqueda20)

                ' A form that is not an MDI child gets a modal editor. Otherwise the editor
                ' becomes a child of the main window.
                If myForm.MdiParent Is Nothing Then
                    myConfiguracionAparienciasModiForm.ShowDialog()
                Else
                    myConfiguracionAparienciasModiForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    myConfiguracionAparienciasModiForm.Show()
                End If
            Else
                '1. Formulario, Grid
                oGestorParametros = New Datos.GestorParametros

                ' Column widths, order, sort and multiline settings are saved as strings built by
                ' the Coge methods. OrdenarAutomaticamente is always saved as 0.
                oGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad, SqlDbType.Int)
                oGestorParametros.Add("@Formulario", myForm.Name, SqlDbType.VarChar)
                oGestorParametros.Add("@NombreGrid", myDataGridView.Name, SqlDbType.VarChar)
                oGestorParametros.Add("@AnchoColumnas", CogeAnchoColumnas(), SqlDbType.VarChar)
                oGestorParametros.Add("@OrdenColumnas", CogeOrdenColumnas(), SqlDbType.VarChar)
                oGestorParametros.Add("@OrdenadoPor", CogeOrdenacionColumnas(), SqlDbType.VarChar)
                oGestorParametros.Add("@MultilineaColumnas", CogeMultilineaColumnas(), SqlDbType.VarChar)
                oGestorParametros.Add("@OrdenarAutomaticamente", 0)

                Datos.Execute(GLOBAL_NombreProcMenuGridInsert, oGestorParametros)

                '2. Borrar configuración general
                BorrarElementosConfiguracion()

                '3. Guardar configuración general
                GuardarElementoConfiguracion("Alto", myForm.Height)
                GuardarElementoConfiguracion("Ancho", myForm.Width)
                ' Position is stored as "X,Y". For example, a form at (120, 45) saves "120,45".
                GuardarElementoConfiguracion("Posicion", myForm.Location.X & "," & myForm.Location.Y)
                ' ModoVisualizacion is written only when the screen offers the two items and one
                ' of them is checked. Otherwise the key stays absent after the delete.
                If Not IsNullOrNothing(myMenuModoVisualizacion) AndAlso myMenuModoVisualizacionModificacion.Checked Then
                    GuardarElementoConfiguracion("ModoVisualizacion", "1")
                ElseIf Not IsNullOrNothing(myMenuModoVisualizacion) AndAlso myMenuModoVisualizacionNormal.Checked Then
                    GuardarElementoConfiguracion("ModoVisualizacion", "0")
                End If


                'dtresultados
                oGestorParametros = New Datos.GestorParametros
                With oGestorParametros
                    .Add("@Formulario", myForm.Name)
                    .Add("@IdUsuario", GLOBAL_IdUsuario)
                    .Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                End With
                ' The keys just written are read back so the in-memory configuration matches the
                ' database.
                dtResultadosActual = Datos.Select("up_ConfiguracionFormularios_Select", oGestorParametros)

                ' With no loaded configuration table there is nothing to merge, and the rows read
                ' back are discarded.
                If GLOBAL_ConfiguracionFormulario IsNot Nothing Then
                    For Each registro As DataRow In dtResultadosActual.Rows
                        'Actualizamos el datatable de configuración del usuario.
                        For Each registroDeLaConfiguracionActual As DataRow In GLOBAL_ConfiguracionFormulario.Rows
                            ' A row matches on both form name and key. For example, key "Ancho"
                            ' for this form has its Valor overwritten in place.
                            If CStr(registroDeLaConfiguracionActual("Formulario")) = myForm.Name AndAlso CStr(registroDeLaConfiguracionActual("Clave")) = CStr(registro("Clave")) Then
                                existe = True
                                registroDeLaConfiguracionActual("Valor") = registro("Valor")
                                Exit For
                            Else
                                existe = False
                            End If
                        Next
                        ' existe holds the result of the inner loop. Exit For on a match leaves it
                        ' True, so only keys with no match are imported as new rows.
                        If Not existe Then
                            GLOBAL_ConfiguracionFormulario.ImportRow(registro)
                        End If
                    Next
                End If


            End If


        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Protected Sub BorrarElementosConfiguracion()
        Dim oGestorParametros As Datos.GestorParametros
        Try
            oGestorParametros = New Datos.GestorParametros
            oGestorParametros.Add("@Formulario", myForm.Name)
            oGestorParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
            oGestorParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
            oGestorParametros.Add("@FormBusqueda", 1)
            Datos.Execute("up_ConfiguracionFormularios_Delete", oGestorParametros)
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Has no handler of its own, so a failed insert raises to the caller's catch and stops any
    ''' later keys. Numeric values such as Height arrive converted to text.
    ''' </summary>
    Protected Sub GuardarElementoConfiguracion(clave As String, valor As String, Optional IdConfiguracionGrid As Integer = 0)
        Dim oGestorParametros As New Datos.GestorParametros
        oGestorParametros.Add("@Formulario", myForm.Name)
        oGestorParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
        oGestorParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
        oGestorParametros.Add("@Clave", clave)
        oGestorParametros.Add("@Valor", valor)
        ' A zero IdConfiguracionGrid means the parameter is left out entirely.
        If IdConfiguracionGrid <> 0 Then
            oGestorParametros.Add("@IdConfiguracionGrid", IdConfiguracionGrid)
        End If
        Datos.Execute("up_ConfiguracionFormularios_Insert", oGestorParametros)
    End Sub

    Public Overridable Sub myMenuImprimirDatosVisibles_Click(sender As Object, e As EventArgs) Handles myMenuImprimirDatosVisibles.Click
        Dim myGuardarComo As PrintDialog

        Try
            myGuardarComo = New PrintDialog()
            ' Only an OK result prints. The printer chosen in the dialog is copied into a new
            ' PrintDocument each time.
            If myGuardarComo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                myPrintDocument = New PrintDocument()
                myPrintDocument.PrinterSettings = myGuardarComo.PrinterSettings
                myPrintDocument.Print()
            End If

        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuMostrarTodo_Click(sender As Object, e As EventArgs) Handles myMenuMostrarTodo.Click
        Try
            ' Empty filter and sort strings clear both, and MostrarTodo then restores whatever
            ' else has been hidden.
            ManejarVistaDeDatos(String.Empty, String.Empty)
            MostrarTodo()
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuOcultar_Click(sender As Object, e As EventArgs) Handles myMenuOcultar.Click
        Try
            ' At least one column must stay visible. With only one visible column left, the click
            ' does nothing.
            If myDataGridView.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible) > 1 Then
                myColumnaActual.Visible = False
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuOrdenarAsc_Click(sender As Object, e As EventArgs) Handles myMenuOrdenarAsc.Click
        Try
            ' Columns with no DataPropertyName are unbound and have nothing to sort by, so the
            ' click is ignored.
            If myColumnaActual.DataPropertyName <> String.Empty Then
                ManejarVistaDeDatos(String.Empty, "[" + myColumnaActual.DataPropertyName + "] ASC")
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuOrdenarConfig_Click(sender As Object, e As EventArgs) Handles myMenuOrdenarConfig.Click
        Dim formOrden As OrdenarConfigForm
        Try
            formOrden = New OrdenarConfigForm()
            formOrden.MenuGrid = Me
            formOrden.Grid = myDataGridView
            ' The previous sort list is passed in so the dialog opens with the sort already
            ' applied.
            If myListOrdenAplicar IsNot Nothing Then
                formOrden.ListOrdenAplicar = myListOrdenAplicar
            End If
            bModificandoDataSource = True
            formOrden.ShowDialog()
            bModificandoDataSource = False
            ' The sort list is read back before Dispose, so the next time the dialog opens it
            ' starts from this result.
            myListOrdenAplicar = formOrden.ListOrdenAplicar
            formOrden.Dispose()
            RaiseEvent VistaModificada(sender, e) 'Levantar el evento de control de cambio de vista.
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Public Overridable Sub myMenuOrdenarDesc_Click(sender As Object, e As EventArgs) Handles myMenuOrdenarDesc.Click
        Try
            If myColumnaActual.DataPropertyName <> String.Empty Then
                ' Same as the ascending sort, with the direction reversed.
                ManejarVistaDeDatos(String.Empty, "[" + myColumnaActual.DataPropertyName + "] DESC")
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

#End Region

End Class
