' Runs the options toolbar of a modification form and the files and reports pop-up panels opened
' from it. The options toggle sets which optional buttons are visible. The keep-form and mark-all
' toggles decide whether the form closes after saving, and which child controls keep their values
' for the next record. bOcultarOpciones turns off most of these handlers. bUsarNuevaBarra picks
' between a bar that is always shown and one that appears on hover. Actions, files and reports
' first need a saved record: they call LlamadaGuardar with iOpcionGuardado set to 1, then check
' bResultadoValidacion.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Seguridad
Imports System.Drawing
Imports Recursos.Archivos

Imports System.Data.OleDb

Namespace Comun
Partial Public Class ControlUX

    Partial Public Class GalvaraFormModi20
        Inherits GalvaraFormModi

#Region " PROPIEDADES DECLARACION "

        'Indica si guarda el formulario tras pulsar el botón guardar:


        'Establecer la opcion de guardado  

#End Region

#Region " OPCIONES "

        ''' <summary>
        ''' Sends a menu-item click to the action button whose control has the same Name. Before
        ''' that, it makes sure the record exists and that the search form's grid has this record
        ''' selected. Only the first button with a matching name is used. If there is no search form
        ''' or grid, the loop still stops at that button without clicking it.
        ''' </summary>
        Private Sub AccionesClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim myMenuClicked As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

            ' Clicks from anything that is not a ToolStripMenuItem are ignored.
            If myMenuClicked Is Nothing Then
                Exit Sub
            End If

            For Each mybutton As ToolStripButtonRow In BotonesAcciones
                If mybutton.Control IsNot Nothing Then
                    If mybutton.Control.Name = myMenuClicked.Name Then
                        'Order para que los datos correspondan con el formulario abierto
                        'debemos buscar el registro en el grid que tenga el identificador
                        If FormularioBusqueda IsNot Nothing AndAlso FormularioBusqueda.GridPrincipal IsNot Nothing Then
                            ' A new record that was never saved has Id and
                            ' iIdGuardadoAnteriormente both at 0 and no row in the grid yet. The
                            ' user is asked to save it before the action can run.
                            If Me.TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Me.Id = 0 AndAlso Me.iIdGuardadoAnteriormente = 0 Then
                                Dim myResult As MsgBoxResult = MsgBox("Es necesario guardar el registro. " & vbCrLf & "¿Desea guardar el registro?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Módulo de archivos")
                                If myResult <> MsgBoxResult.Yes Then
                                    Exit Sub
                                Else
                                    ' iOpcionGuardado is 1 when this handler or the module
                                    ' handlers start a save, and 0 for the plain save button.
                                    Me.iOpcionGuardado = 1
                                    LlamadaGuardar()
                                    bPreguntarAlGuardar = True
                                    ' Stops when validation failed or the save left Id at 0,
                                    ' because the grid search below needs a real identifier.
                                    If bResultadoValidacion = False OrElse Me.Id = 0 Then
                                        Exit Sub
                                    End If
                                End If
                            End If
                            '
                            Dim myDr As DataRow = CogeRegistroActual(FormularioBusqueda.GridPrincipal)
                            ' The scan is skipped when the current row already holds this Id in
                            ' the column named by NombreIdRegistro. Otherwise every row is read.
                            ' Each row's DataBoundItem is cast to DataRowView, so the grid must be
                            ' bound to a DataTable or DataView.
                            If myDr Is Nothing OrElse CType(myDr(Me.NombreIdRegistro), Integer) <> Me.Id Then
                                For Each R As DataGridViewRow In FormularioBusqueda.GridPrincipal.Rows
                                    ' The scan does not stop at the first match. Each row holding
                                    ' this Id ends up selected after the earlier selection is
                                    ' cleared.
                                    If CType(CType(R.DataBoundItem, DataRowView)(Me.NombreIdRegistro), Integer) = Me.Id Then
                                        FormularioBusqueda.GridPrincipal.ClearSelection()
                                        ' WinForms accepts only a visible cell as CurrentCell, so
                                        ' the first visible cell of the matching row is used to
                                        ' move the current row there.
                                        For Each mycell As DataGridViewCell In R.Cells
                                            If mycell.Visible Then
                                                FormularioBusqueda.GridPrincipal.CurrentCell = mycell
                                                Exit For
                                            End If
                                        Next
                                        R.Selected = True
                                    End If
                                Next
                            End If
                            ' PerformClick raises the button's Click as if the user had pressed
                            ' it, and it runs only after the grid selection has been moved.
                            mybutton.Control.PerformClick()
                        End If
                        Exit For
                    End If
                End If
            Next mybutton
        End Sub

        ''' <summary>
        ''' The Checked state of the options toggle sets the visibility of the optional buttons and
        ''' panels. bOcultarOpciones turns off the whole handler.
        ''' </summary>
        Private Sub myToolStripButtonMostrarOpciones_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonMostrarOpciones.Click
            If bOcultarOpciones = True Then Exit Sub

            myToolStripButtonPreguntarAlGuardar.Visible = myToolStripButtonMostrarOpciones.Checked

            ' Open panels close when options are hidden, but a hidden panel is never opened here.
            ' Unchecking and then rechecking therefore leaves the files and reports panels closed.
            If Me.myPanelInformes IsNot Nothing Then
                If Me.myPanelInformes.Visible = True Then
                    Me.myPanelInformes.Visible = myToolStripButtonMostrarOpciones.Checked
                End If
            End If

            If Me.myPanelArchivosAsignados IsNot Nothing Then
                If Me.myPanelArchivosAsignados.Visible = True Then
                    Me.myPanelArchivosAsignados.Visible = myToolStripButtonMostrarOpciones.Checked
                End If
            End If

            ' The keep-form and mark-all buttons apply only when inserting. In other modes their
            ' visibility is left as it was.
            If iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion AndAlso _
                myToolStripButtonMantenerFormulario IsNot Nothing Then
                myToolStripButtonMantenerFormulario.Visible = myToolStripButtonMostrarOpciones.Checked
            End If

            If iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion AndAlso _
                myToolStripButtonMantenerDatosMarcarTodo IsNot Nothing Then
                myToolStripButtonMantenerDatosMarcarTodo.Visible = myToolStripButtonMostrarOpciones.Checked
            End If

            If bMostrarImportarDatos = True Then
                myToolStripButtonImportarDatos.Visible = myToolStripButtonMostrarOpciones.Checked
            End If

            ' A module button stays hidden while its module information is missing or inactive,
            ' whatever the toggle says.
            If Me.myToolStripButtonModuloArchivos IsNot Nothing Then
                If Me.myInformacionArchivos Is Nothing OrElse Me.myInformacionArchivos.ModuloArchivosActivo = False Then
                    Me.myToolStripButtonModuloArchivos.Visible = False
                Else
                    Me.myToolStripButtonModuloArchivos.Visible = myToolStripButtonMostrarOpciones.Checked
                End If
            End If

            If Me.myToolStripButtonModuloInformes IsNot Nothing Then
                If Me.myInformacionInformes Is Nothing OrElse Me.myInformacionInformes.ModuloInformesActivo = False Then
                    Me.myToolStripButtonModuloInformes.Visible = False
                Else
                    Me.myToolStripButtonModuloInformes.Visible = myToolStripButtonMostrarOpciones.Checked
                End If
            End If

            ' With the new bar, the keep-form state depends on whether options are shown, so it is
            ' worked out again after every toggle.
            myToolStripButtonMantenerFormulario_CheckedChanged(sender, e)
        End Sub

        Private Sub myToolStripButtonGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonGuardar.Click
            ' Focusing the toolbar first takes focus off the control being edited, so that
            ' control's leave handling runs before LlamadaGuardar.
            myToolStripOpciones.Focus()
            iOpcionGuardado = 0
            LlamadaGuardar()
        End Sub

        Private Sub myToolStripButtonSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonSalir.Click
            ' The toolbar exit button follows the same path as myButtonSalir.
            myButtonSalir_Click(sender, e)
        End Sub

        ''' <summary>
        ''' Copies the toggle into bPreguntarAlGuardar and swaps its check image. The save paths in
        ''' AccionesClick and the module handlers set bPreguntarAlGuardar directly and do not update
        ''' this toggle.
        ''' </summary>
        Private Sub myToolStripPreguntarAlGuardar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonPreguntarAlGuardar.CheckedChanged
            If bOcultarOpciones = True Then Exit Sub

            If myToolStripButtonPreguntarAlGuardar.Checked = True Then
                myToolStripButtonPreguntarAlGuardar.Image = GLOBAL_ResourceManager.GetObject("CheckSi16")
            Else
                myToolStripButtonPreguntarAlGuardar.Image = GLOBAL_ResourceManager.GetObject("CheckNoNaranja16")
            End If
            bPreguntarAlGuardar = myToolStripButtonPreguntarAlGuardar.Checked
        End Sub

        ''' <summary>
        ''' Decides whether the form stays open after saving a new record. Keeping applies when the
        ''' toggle is checked and either the old bar is in use or the new bar has options shown. For
        ''' example, new bar, toggle checked and options hidden gives bCerrarFormularioAlGuardar =
        ''' True, so the form closes.
        ''' </summary>
        Private Sub myToolStripButtonMantenerFormulario_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonMantenerFormulario.CheckedChanged
            If bOcultarOpciones = True Then Exit Sub
            If iTipoAperturaFormularioModificacion <> TipoAperturaFormularioModificacion.Insercion Then Exit Sub

            If (bUsarNuevaBarra = True AndAlso myToolStripButtonMantenerFormulario.Checked = True AndAlso _
                        myToolStripButtonMostrarOpciones.Checked = True) OrElse _
                        (bUsarNuevaBarra = False AndAlso myToolStripButtonMantenerFormulario.Checked = True) Then

                myToolStripButtonMantenerFormulario.Image = GLOBAL_ResourceManager.GetObject("CheckSi16")
                myToolStripButtonMantenerDatosMarcarTodo.Visible = True
                myToolStripLabelMantenerDatosAviso.Visible = True
            Else
                ' Turning keeping off replaces the list of data-keeping controls with an empty
                ' one. It also unchecks the mark-all toggle, which raises that toggle's
                ' CheckedChanged if it was checked.
                myListaControlMantenerDatos = New List(Of IControlMantenerDatos)
                myToolStripButtonMantenerFormulario.Image = GLOBAL_ResourceManager.GetObject("CheckNoNaranja16")
                myToolStripButtonMantenerDatosMarcarTodo.Visible = False
                myToolStripButtonMantenerDatosMarcarTodo.Checked = False
                myToolStripLabelMantenerDatosAviso.Visible = False
            End If
            bCerrarFormularioAlGuardar = Not (myToolStripButtonMantenerFormulario.Checked AndAlso (bUsarNuevaBarra = False OrElse myToolStripButtonMostrarOpciones.Checked))
            ' Called directly so the per-control indicators follow the new state even when the
            ' mark-all Checked value did not change.
            myToolStripButtonMantenerDatosMarcarTodo_CheckedChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' With mark-all checked, each non-ignored data-keeping control in the form is flagged to
        ''' keep its value for the next record and shows its indicator. With it unchecked, the flags
        ''' are cleared and the indicators hidden.
        ''' </summary>
        Private Sub myToolStripButtonMantenerDatosMarcarTodo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonMantenerDatosMarcarTodo.CheckedChanged
            If bOcultarOpciones = True Then Exit Sub
            If iTipoAperturaFormularioModificacion <> TipoAperturaFormularioModificacion.Insercion Then Exit Sub

            If myToolStripButtonMantenerDatosMarcarTodo.Checked = True Then
                myToolStripButtonMantenerDatosMarcarTodo.Image = GLOBAL_ResourceManager.GetObject("PuntoAzul16")
                ' The tree walk adds to myListaControlMantenerDatos without emptying it first, so
                ' the loop below covers what the list already held plus the controls found now.
                MostrarAvisoVisualMantenerDatos(Me)
                For Each cmd As IControlMantenerDatos In myListaControlMantenerDatos
                    cmd.MostrarAvisoMantenerDatos()
                Next
            Else
                myToolStripButtonMantenerDatosMarcarTodo.Image = GLOBAL_ResourceManager.GetObject("CheckNoNaranja16")
                OcultarAvisoVisualMantenerDatos(Me)
                For Each cmd As IControlMantenerDatos In myListaControlMantenerDatos
                    cmd.OcultarAvisoMantenerDatos()
                Next
            End If
        End Sub


        ''' <summary>
        ''' With the old bar only, the toolbar hides itself and reappears when the pointer is in the
        ''' form's bottom-left corner. That means less than 80 pixels from the left and within 65
        ''' pixels of the form's outer Height. For a form 500 high, a client Y above 435 with X
        ''' below 80 shows the bar; anywhere else hides it and the files panel.
        ''' </summary>
        Private Sub GalvaraFormModi20_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
            Try
                If bUsarNuevaBarra = False AndAlso Not myToolStripOpciones Is Nothing Then
                    If Me.PointToClient(MousePosition).Y > Me.Height - 65 Then
                        If Me.PointToClient(MousePosition).X < 80 Then
                            myToolStripOpciones.Visible = True

                            ' The files panel comes back with the bar only if the files button is
                            ' checked.
                            If Not Me.myPanelArchivosAsignados Is Nothing Then
                                If Not myToolStripButtonModuloArchivos Is Nothing AndAlso myToolStripButtonModuloArchivos.Checked Then
                                    Me.myPanelArchivosAsignados.Visible = True
                                Else
                                    Me.myPanelArchivosAsignados.Visible = False
                                End If
                            End If

                            Exit Sub
                        End If
                    End If

                    myToolStripOpciones.Visible = False

                    If Not Me.myPanelArchivosAsignados Is Nothing Then
                        Me.myPanelArchivosAsignados.Visible = False
                    End If
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' The form's MouseMove does not fire while the pointer is over the toolbar, which is a
        ''' child control. Entering or hovering the toolbar therefore keeps it shown.
        ''' </summary>
        Private Sub myToolStripOpciones_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myToolStripOpciones.MouseEnter, myToolStripOpciones.MouseHover
            Try
                If bUsarNuevaBarra = False AndAlso Not myToolStripOpciones Is Nothing Then
                    myToolStripOpciones.Visible = True
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Hides the toolbar as soon as the pointer reaches the save or exit button. Unlike the two
        ''' handlers above, it does not check bUsarNuevaBarra.
        ''' </summary>
        Private Sub myButtonGuardar_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myButtonGuardar.MouseEnter, myButtonSalir.MouseEnter
            Try
                If Not myToolStripOpciones Is Nothing Then
                    myToolStripOpciones.Visible = False
                End If
            Catch
            End Try
        End Sub

        Private Sub myToolStripButtonImportarDatos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonImportarDatos.Click
            If bOcultarOpciones = True Then Exit Sub

            ' The import dialog is modal and receives this form through Formulario. It is disposed
            ' once it closes.
            myExportarExcelForm = New ExportarExcelForm()
            myExportarExcelForm.Formulario = Me
            myExportarExcelForm.ShowDialog()
            myExportarExcelForm.Dispose()
        End Sub

        ''' <summary>
        ''' Walks the control tree below the given control. A control implementing
        ''' IControlMantenerDatos ends the walk on that branch, so its own children are not visited.
        ''' It is flagged and added to myListaControlMantenerDatos only if IgnorarMantenerDatos is
        ''' False. Every other control is searched through its children.
        ''' </summary>
        Private Sub MostrarAvisoVisualMantenerDatos(ByVal control As Control)
            Dim tempIControlMantenerDatos As IControlMantenerDatos
            For Each ctrl As Control In control.Controls
                tempIControlMantenerDatos = TryCast(ctrl, IControlMantenerDatos)
                If Not tempIControlMantenerDatos Is Nothing Then
                    If tempIControlMantenerDatos.IgnorarMantenerDatos = False Then
                        tempIControlMantenerDatos.MantenerDatosParaSiguienteRegistro = True
                        myListaControlMantenerDatos.Add(tempIControlMantenerDatos)
                    End If
                Else
                    MostrarAvisoVisualMantenerDatos(ctrl)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same walk as MostrarAvisoVisualMantenerDatos, but it clears the keep flag. Cleared
        ''' controls are still added to myListaControlMantenerDatos, which the caller then uses to
        ''' hide their indicators.
        ''' </summary>
        Private Sub OcultarAvisoVisualMantenerDatos(ByVal control As Control)
            Dim tempIControlMantenerDatos As IControlMantenerDatos
            For Each ctrl As Control In control.Controls
                tempIControlMantenerDatos = TryCast(ctrl, IControlMantenerDatos)
                If Not tempIControlMantenerDatos Is Nothing Then
                    If tempIControlMantenerDatos.IgnorarMantenerDatos = False Then
                        tempIControlMantenerDatos.MantenerDatosParaSiguienteRegistro = False
                        myListaControlMantenerDatos.Add(tempIControlMantenerDatos)
                    End If
                Else
                    OcultarAvisoVisualMantenerDatos(ctrl)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Flips the keep flag and the indicator of the data-keeping control that has focus.
        ''' Focused is True only on the control that holds focus directly. Data-keeping controls
        ''' without focus go to the Else branch and are searched through their children like any
        ''' container.
        ''' </summary>
        Private Sub CambiarAvisoVisualMantenerDatos(ByVal control As Control)
            Dim tempIControlMantenerDatos As IControlMantenerDatos
            For Each ctrl As Control In control.Controls
                tempIControlMantenerDatos = TryCast(ctrl, IControlMantenerDatos)
                If Not tempIControlMantenerDatos Is Nothing AndAlso ctrl.Focused = True Then
                    If tempIControlMantenerDatos.IgnorarMantenerDatos = False Then
                        If tempIControlMantenerDatos.MantenerDatosParaSiguienteRegistro = True Then
                            tempIControlMantenerDatos.MantenerDatosParaSiguienteRegistro = False
                            tempIControlMantenerDatos.OcultarAvisoMantenerDatos()
                        Else
                            tempIControlMantenerDatos.MantenerDatosParaSiguienteRegistro = True
                            tempIControlMantenerDatos.MostrarAvisoMantenerDatos()
                        End If
                    End If
                Else
                    CambiarAvisoVisualMantenerDatos(ctrl)
                End If
            Next
        End Sub

#Region " VALIDACION "

        ''' <summary>
        ''' The message appears only as the label's tooltip next to an error icon. An empty text
        ''' clears the icon instead. In VB a Nothing string compares equal to String.Empty, so
        ''' Nothing clears it too.
        ''' </summary>
        Protected Sub MostrarErrorValidacion(ByVal texto As String)
            If texto <> String.Empty Then
                myToolStripLabelValidacion.Image = GLOBAL_ResourceManager.GetObject("Error16")
                myToolStripLabelValidacion.ToolTipText = texto
            Else
                OcultarErrorValidacion()
            End If
        End Sub

        Protected Sub OcultarErrorValidacion()
            myToolStripLabelValidacion.Image = Nothing
            myToolStripLabelValidacion.ToolTipText = String.Empty
        End Sub

#End Region

#End Region

#Region " MODULO ARCHIVOS "

        ''' <summary>
        ''' Handles both the files toolbar button and the main part of the files split button. A new
        ''' record with no identifier must be saved first. If NecesarioGuardarManualmente is set,
        ''' the user is only told so; otherwise they may save here. The panel is created on first
        ''' use and set up again from myInformacionArchivos on every click.
        ''' </summary>
        Public Overridable Sub myToolStripButtonModuloArchivos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonModuloArchivos.Click, myToolStripSplitButtonArchivos.ButtonClick
            Dim myDr As DataRow = Nothing
            Try
                If Me.TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Me.Id = 0 AndAlso Me.iIdGuardadoAnteriormente = 0 Then
                    If Me.NecesarioGuardarManualmente Then
                        MsgBox("Es necesario guardar el registro para asociarle archivos. ", MsgBoxStyle.Information, "Módulo de archivos")
                        Exit Sub
                    Else
                        Dim myResult As MsgBoxResult = MsgBox("Es necesario guardar el registro para asociarle archivos. " & vbCrLf & "¿Desea guardar el registro?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Módulo de archivos")
                        If myResult <> MsgBoxResult.Yes Then
                            Exit Sub
                        Else
                            Me.iOpcionGuardado = 1
                            LlamadaGuardar()
                            bPreguntarAlGuardar = True
                            ' Unlike AccionesClick, only validation is checked here, not whether
                            ' Id became non-zero.
                            If bResultadoValidacion = False Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                If Me.myPanelArchivosAsignados Is Nothing Then
                    InicializarPanelArchivosAsignados()
                End If
                myPanelArchivosAsignados.NombreIdRegistro = Me.myInformacionArchivos.NombreValorModuloArchivos
                myPanelArchivosAsignados.IdTipoPropietario = Me.myInformacionArchivos.IdTipoPropietario
                myPanelArchivosAsignados.Delegado = Me.myInformacionArchivos.Delegado
                ' The owner is the current Id, or the previously saved id when Id is 0. For
                ' example, Id 0 and iIdGuardadoAnteriormente 57 gives 57. IIf evaluates both
                ' arguments and returns Object.
                myPanelArchivosAsignados.CadenaIdsPropietarios = IIf(Me.Id = 0, Me.iIdGuardadoAnteriormente, Me.Id)

                ' The owner name and the description both come from the first row of myDataTable,
                ' in the column named by NombreMostrarModuloArchivos. With no column configured,
                ' or no rows, both are empty.
                If Not IsNullOrNothing(Me.myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty) = String.Empty AndAlso Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count > 0 Then
                    myPanelArchivosAsignados.CadenaNombresPropietarios = IsNullOrNothing(myDataTable.Rows(0)(Me.myInformacionArchivos.NombreMostrarModuloArchivos), "")
                    myPanelArchivosAsignados.CadenaDescripcion = IsNullOrNothing(myDataTable.Rows(0)(Me.myInformacionArchivos.NombreMostrarModuloArchivos), "")
                Else
                    myPanelArchivosAsignados.CadenaNombresPropietarios = String.Empty
                    myPanelArchivosAsignados.CadenaDescripcion = String.Empty
                End If
                myPanelArchivosAsignados.FormularioBusqueda = Me.FormularioBusqueda

                myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = Me.myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                myPanelArchivosAsignados.ListaPropiedadesArchivosForm = Me.myInformacionArchivos.ListaPropiedadesArchivoForm
                myPanelArchivosAsignados.AltoGrids = Me.myInformacionArchivos.AltoGrids

                'Que se abra en el lugar correcto
                If Not sender Is Nothing Then
                    ' This block runs only for a non-Nothing sender, so calls made from code do
                    ' not move the panel. Opening the files panel closes the reports panel, so
                    ' only one of them is shown.
                    If myPanelArchivosAsignados.Visible = False AndAlso Not myPanelInformes Is Nothing AndAlso myPanelInformes.Visible = True Then
                        myPanelInformes.Visible = False
                    End If

                    ' The exact runtime type name decides placement. A plain button anchors the
                    ' panel left and bottom next to it; the split button anchors it right and
                    ' bottom next to the split button. Any other type, including a subclass of
                    ' these, is not placed but still gets the 18-pixel shift below.
                    Dim _TipoSender As String = sender.GetType.Name
                    If _TipoSender = "ToolStripButton" Then
                        myPanelArchivosAsignados.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom

                        myPanelArchivosAsignados.ColocaControl(Me.myToolStripButtonModuloArchivos)
                    ElseIf _TipoSender = "ToolStripSplitButton" Then
                        myPanelArchivosAsignados.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom

                        myPanelArchivosAsignados.ColocaControl(Me.myToolStripSplitButtonArchivos)
                    End If
                    myPanelArchivosAsignados.Left = myPanelArchivosAsignados.Left - 18

                End If

                myPanelArchivosAsignados.BringToFront()
            Catch ex As Exception
                ' Any failure is logged through ControlErrores.Log, and the click does nothing
                ' more.
                ControlErrores.Log(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Before the split button's drop-down opens, this sets up the panel with the same settings
        ''' as the click handler. It then clears FormularioBusqueda on the panel and hides the panel
        ''' if it is showing.
        ''' </summary>
        Private Sub myToolStripSplitButtonArchivos_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripSplitButtonArchivos.DropDownOpening
            Dim myDr As DataRow = Nothing
            Try
                If Me.myPanelArchivosAsignados Is Nothing Then
                    InicializarPanelArchivosAsignados()
                End If
                myPanelArchivosAsignados.NombreIdRegistro = Me.myInformacionArchivos.NombreValorModuloArchivos
                myPanelArchivosAsignados.IdTipoPropietario = Me.myInformacionArchivos.IdTipoPropietario
                myPanelArchivosAsignados.Delegado = Me.myInformacionArchivos.Delegado
                myPanelArchivosAsignados.CadenaIdsPropietarios = IIf(Me.Id = 0, Me.iIdGuardadoAnteriormente, Me.Id)
                If Not IsNullOrNothing(Me.myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty) = String.Empty AndAlso Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count > 0 Then
                    myPanelArchivosAsignados.CadenaNombresPropietarios = IsNullOrNothing(myDataTable.Rows(0)(Me.myInformacionArchivos.NombreMostrarModuloArchivos), "")
                    myPanelArchivosAsignados.CadenaDescripcion = IsNullOrNothing(myDataTable.Rows(0)(Me.myInformacionArchivos.NombreMostrarModuloArchivos), "")
                Else
                    myPanelArchivosAsignados.CadenaNombresPropietarios = String.Empty
                    myPanelArchivosAsignados.CadenaDescripcion = String.Empty
                End If
                myPanelArchivosAsignados.FormularioBusqueda = Me.FormularioBusqueda

                myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = Me.myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                myPanelArchivosAsignados.ListaPropiedadesArchivosForm = Me.myInformacionArchivos.ListaPropiedadesArchivoForm
                myPanelArchivosAsignados.AltoGrids = Me.myInformacionArchivos.AltoGrids
                myPanelArchivosAsignados.FormularioBusqueda = Nothing

                If Not myPanelArchivosAsignados Is Nothing AndAlso myPanelArchivosAsignados.Visible = True Then
                    myPanelArchivosAsignados.Visible = False
                End If

            Catch ex As Exception
                ControlErrores.Log(ex, Me)
            End Try
        End Sub

#End Region

#Region " MODULO INFORMES "

        Public Overridable Sub myToolStripButtonModuloInformes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonModuloInformes.Click
            Dim myDr As DataRow = Nothing
            Try
                ' Unlike files, reports also require a save when bModificacionDetectada is set, so
                ' pending changes must be saved before the panel opens.
                If (Me.TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Me.Id = 0 AndAlso Me.iIdGuardadoAnteriormente = 0) OrElse Me.bModificacionDetectada Then
                    Dim myResult As MsgBoxResult = MsgBox("Es necesario guardar el registro para ver los informes. " & vbCrLf & "¿Desea guardar el registro?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Módulo de informes")
                    If myResult <> MsgBoxResult.Yes Then
                        Exit Sub
                    Else
                        Me.iOpcionGuardado = 1
                        ' bPreguntarAlGuardar is cleared while LlamadaGuardar runs and set to True
                        ' afterwards, whatever its value was before.
                        bPreguntarAlGuardar = False
                        LlamadaGuardar()
                        bPreguntarAlGuardar = True
                        If bResultadoValidacion = False Then
                            Exit Sub
                        End If
                    End If
                End If

                ' IniciarPanelInformes is called on every click, not only when the panel is
                ' missing.
                IniciarPanelInformes()

                'Que se abra en el lugar correcto
                If Not sender Is Nothing Then
                    ' Opening reports closes the files panel, matching the files handler.
                    If myPanelInformes.Visible = False AndAlso Not myPanelArchivosAsignados Is Nothing AndAlso myPanelArchivosAsignados.Visible = True Then
                        myPanelArchivosAsignados.Visible = False
                    End If
                    myPanelInformes.ColocaControl(Me.myToolStripButtonModuloInformes)
                    myPanelInformes.Left = myPanelInformes.Left - 18
                End If

                myPanelInformes.BringToFront()
            Catch ex As Exception
                ControlErrores.Log(ex, Me)
            End Try
        End Sub
#End Region

#Region " DIMENSIONAR PANEL DE ARCHIVOS "

        ''' <summary>
        ''' Raised by the panel when a file is added. While the panel's table has 6 rows or fewer,
        ''' the panel moves up by the height of a new ControlArchivo plus 2.3 per row of the form's
        ''' myDataTable, not the panel's table. For example, a 40-pixel control and 1 row give 42.3,
        ''' and Top 500 becomes 457.7, rounded to 458 when assigned back as an Integer.
        ''' </summary>
        Private Sub SubirPanel() Handles myPanelArchivosAsignados.ArchivoAñadido
            ' Created only to read a ControlArchivo's default height.
            Dim myArchivoControl As New ControlArchivo()
            Try

                If Me.myPanelArchivosAsignados.DataTable.Rows.Count <= 6 Then
                    Me.myPanelArchivosAsignados.Top -= myArchivoControl.Height + (Me.myDataTable.Rows.Count * 2.3D)
                End If
                If Me.iNumeroArchivos <> myPanelArchivosAsignados.NumeroArchivos Then
                    iNumeroArchivos = myPanelArchivosAsignados.NumeroArchivos
                End If
                ' The toolbar file count is refreshed after iNumeroArchivos is brought in line
                ' with the panel.
                ActualizarToolStripArchivos(Me.iNumeroArchivos)

            Catch ex As Exception
                ControlErrores.Log(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Mirror of SubirPanel for a removed file: the panel moves down by the same amount, except
        ''' when exactly 1 row remains. There is no Try here, so errors go back to the code that
        ''' raised ArchivoEliminado.
        ''' </summary>
        Private Sub BajarPanel() Handles myPanelArchivosAsignados.ArchivoEliminado
            Dim myArchivoControl As New ControlArchivo()

            If Me.myPanelArchivosAsignados.DataTable.Rows.Count <= 6 AndAlso Me.myPanelArchivosAsignados.DataTable.Rows.Count <> 1 Then
                Me.myPanelArchivosAsignados.Top += myArchivoControl.Height + (Me.myDataTable.Rows.Count * 2.3D)
            End If

            If Me.iNumeroArchivos <> myPanelArchivosAsignados.NumeroArchivos Then
                iNumeroArchivos = myPanelArchivosAsignados.NumeroArchivos
            End If

            ActualizarToolStripArchivos(Me.iNumeroArchivos)
        End Sub

        ''' <summary>
        ''' Keeps a reference to the files form the panel opened and repositions it through
        ''' RecolocarArchivosForm.
        ''' </summary>
        Private Sub ArchivosFormAbierto() Handles myPanelArchivosAsignados.ArchivosFormAbierto
            Me.myArchivosForm = myPanelArchivosAsignados.ArchivosForm

            RecolocarArchivosForm()

        End Sub
#End Region

    End Class

End Class
End Namespace
