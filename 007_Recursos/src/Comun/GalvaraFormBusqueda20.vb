' Turns a standard search form into two extra layouts: a side editing panel next to the results
' grid, and a collapsible advanced-search area inside the filter group.
' MostrarFormularioModificacionLateral builds the side panel on its first call and hooks grid and
' form events. Later calls only reload it with a new Id. The grid handlers then keep the panel
' aligned and make it follow the selected row. VerLinkBusquedaAvanzada must run before LinkClick,
' because it creates the advanced panel and separators that LinkClick moves the flagged filters
' into and resizes.
Imports System.ComponentModel
Imports Recursos.DataGridViewExtensionMethods

Namespace Comun
   Partial Public Class ControlUX


#Region "GalvaraFormBusqueda20"

      ''' <summary>
      ''' Formulario de búsqueda estándar.
      ''' </summary> 
      ''' <remarks></remarks>
      Partial Public Class GalvaraFormBusqueda20
         Inherits ControlUX.GalvaraFormBusqueda

#Region "Declaraciones"

         ''' <summary>
         ''' Has the same signature as System.EventHandler.
         ''' </summary>
         Public Delegate Sub EliminarTerminadoEventHandler(sender As Object, e As System.EventArgs)
#End Region

#Region "UX"
#Region "Formulario modificación lateral"
         ''' <summary>
         ''' Método que mmuestra el formulario lateral (TopLevel = False).
         ''' </summary>
         ''' <param name="tipoAccion">Tipo de acción sobre el formulario lateral, determinará el constructor a usar en el formulario.</param>
         ''' <remarks></remarks>
         Public Sub MostrarFormularioModificacionLateral(tipoAccion As TipoAccionEstandarFormulario)
            Dim drSeleccion As DataRow = Nothing
            Try
               ' Does nothing when side editing is disabled, so the caller need not check the
               ' flag.
               If Not bHabilitarFormularioModificacionEnLateral Then Exit Sub
               ' View and modify need a selected row with a non-null Id; only "new" can open
               ' without a selection.
               If tipoAccion <> TipoAccionEstandarFormulario.Nuevo Then
                  drSeleccion = CogeRegistroActual(myDataGridView)
                  If drSeleccion Is Nothing OrElse drSeleccion(NombreIdRegistro) Is DBNull.Value Then Exit Sub
               End If
               ' Keeps a form width of at least 1300 so the grid and the panel both fit. The
               ' previous width is saved only when it actually changes: a width of 1000 stores
               ' 1000 and becomes 1300, while a width of 1500 is left alone and nothing is stored.
               If Me.Width <> If(Me.Width > 1300, Me.Width, 1300) Then
                  AnchoFormularioGuardado = Me.Width
               End If
               Me.Width = If(Me.Width > 1300, Me.Width, 1300)
               ' The first call creates the panel, the child form and every event hook. Later
               ' calls take the Else branch and reuse them, so the handlers are attached only once
               ' per panel.
               If myPanel Is Nothing Then
                  myPanel = New FlowLayoutPanel
                  myPanel.SuspendLayout()
                  myPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
                  myPanel.Parent = ToolStripContainer.ContentPanel
                  ToolStripContainer.ContentPanel.Controls.Add(myPanel)
                  myModiFormLateral = CogeFormularioAccion(tipoAccion)
                  ' When no form is returned for this action, the half-built panel is removed and
                  ' disposed, and myPanel is reset to Nothing so the next call tries to create it
                  ' again.
                  If myModiFormLateral Is Nothing Then
                     ToolStripContainer.ContentPanel.Controls.Remove(myPanel)
                     myPanel.Dispose()
                     myPanel = Nothing
                     Exit Sub
                  End If
                  myModiFormLateral.EsPanelLateral = True
                  myModiFormLateral.SuspendLayout()
                  Select Case tipoAccion
                     Case TipoAccionEstandarFormulario.Nuevo
                        myModiFormLateral.Id = 0
                        myModiFormLateral.ModoVer = False
                     Case TipoAccionEstandarFormulario.Ver
                        myModiFormLateral.Id = CInt(drSeleccion(NombreIdRegistro))
                        myModiFormLateral.ModoVer = True
                     Case TipoAccionEstandarFormulario.Modificar
                        ' Copies every column of the selected row into a new, detached row of the
                        ' same table. The child form then holds a snapshot of the values before
                        ' editing, separate from the live grid row.
                        myModiFormLateral.DataRowPrevioModificacion = drSeleccion.Table.NewRow
                        For i As Integer = 0 To drSeleccion.Table.Columns.Count - 1
                           myModiFormLateral.DataRowPrevioModificacion(i) = drSeleccion(i)
                        Next
                        myModiFormLateral.Id = CInt(drSeleccion(NombreIdRegistro))
                        myModiFormLateral.ModoVer = False
                  End Select
                  myModiFormLateral.FormBorderStyle = FormBorderStyle.None
                  myModiFormLateral.Top = ToolStripContainer.Top
                  myModiFormLateral.Left = ToolStripContainer.Left
                  ' The form is shown first and only then made non-top-level. It must stop being
                  ' top-level before it is added to the panel's Controls, because WinForms rejects
                  ' a top-level form as a child control.
                  myModiFormLateral.Show()
                  myModiFormLateral.TopLevel = False
                  myPanel.Controls.Add(myModiFormLateral)
                  myModiFormLateral.AcopladoAControl = True
                  ' After a save, the grid is refreshed at the saved Id and the panel is closed.
                  ' The flag is set last, so the FormClosing handler below cancels the next close
                  ' attempt once.
                  AddHandler myModiFormLateral.FinGuardado, Sub()
                                                               ActualizaGrid(myModiFormLateral.Id)
                                                               myPanel_Cerrar(Nothing, Nothing)
                                                               bCancelarCerrado = True
                                                            End Sub
                  ' Works as a one-shot guard: a close is cancelled only while the flag is set,
                  ' and the flag is cleared every time, so only one close is blocked.
                  AddHandler myModiFormLateral.FormClosing, Sub(sender As Object, e As FormClosingEventArgs)
                                                               e.Cancel = bCancelarCerrado
                                                               bCancelarCerrado = False
                                                            End Sub
                  ' Closing the child form by any route hides the panel through the same path a
                  ' save uses.
                  AddHandler myModiFormLateral.FormClosed, AddressOf myPanel_Cerrar
                  AddHandler myDataGridView.CellEnter, AddressOf myDataGridView_CellEnter
                  AddHandler myDataGridView.Move, AddressOf myDataGridView_Move
                  AddHandler myDataGridView.Resize, AddressOf myDataGridView_Resize
                  AddHandler ResizeEnd, AddressOf GalvaraFormBusqueda20_ResizeEnd
                  ' The panel takes the grid's place on the left, with the grid's top and height.
                  ' Its width is the form width plus a 10-pixel margin, and the grid is pushed
                  ' right by that width.
                  myPanel.Top = myDataGridView.Top
                  myPanel.Left = myDataGridView.Left
                  myPanel.Height = myDataGridView.Height
                  myModiFormLateral.ControlBox = False
                  myModiFormLateral.Left = 0
                  myModiFormLateral.Top = 0
                  myPanel.Width = myModiFormLateral.Width + 10
                  myDataGridView.Left = myDataGridView.Left + myPanel.Width
                  myDataGridView.Width = myDataGridView.Width - myDataGridView.Left
                  myPanel.BringToFront()
                  myModiFormLateral.ResumeLayout()
                  myPanel.ResumeLayout()
                  ' When the filter group is showing, it is toggled off to give vertical room to
                  ' the grid and the panel.
                  If myGroupBoxFiltros.Visible Then
                     AlternarFiltros(myGroupBoxFiltros, myDataGridView, Nothing)
                  End If
               Else
                  ' Reuses the existing child form: it switches the Id and the mode, and Recargar
                  ' then reloads it with the new record.
                  myModiFormLateral.FormularioCargado = True
                  Select Case tipoAccion
                     Case TipoAccionEstandarFormulario.Nuevo
                        myModiFormLateral.Id = 0
                        myModiFormLateral.ModoVer = False
                     Case TipoAccionEstandarFormulario.Ver
                        myModiFormLateral.Id = CInt(drSeleccion(NombreIdRegistro))
                        myModiFormLateral.ModoVer = True
                     Case TipoAccionEstandarFormulario.Modificar
                        myModiFormLateral.DataRowPrevioModificacion = drSeleccion.Table.NewRow
                        For i As Integer = 0 To drSeleccion.Table.Columns.Count - 1
                           myModiFormLateral.DataRowPrevioModificacion(i) = drSeleccion(i)
                        Next
                        myModiFormLateral.Id = CInt(drSeleccion(NombreIdRegistro))
                        myModiFormLateral.ModoVer = False
                  End Select
                  myModiFormLateral.Recargar()
                  ' When the panel was hidden by an earlier close, it is shown again and the grid
                  ' is shifted right again. The width saved from creation is reused.
                  If Not myPanel.Visible Then
                     myPanel.Visible = True
                     myModiFormLateral.Visible = True
                     myModiFormLateral.Show()
                     myDataGridView.Left = myDataGridView.Left + myPanel.Width
                     myDataGridView.Width = myDataGridView.Width - myDataGridView.Left
                  End If
               End If
            Catch ex As Exception
               ' The message tag names the method in the log. ResumeLayout balances the
               ' SuspendLayout calls made during creation.
               ControlErrores.Log(ex, Me, True, "[MostrarFormularioModificacionLateral]")
               myPanel.ResumeLayout()
            End Try
         End Sub

         ''' <summary>
         ''' FormClosed and the after-save handler both end here, so every way of leaving the panel
         ''' runs CerrarPanelLateral.
         ''' </summary>
         Private Sub myPanel_Cerrar(sender As Object, e As System.EventArgs)
            CerrarPanelLateral()
         End Sub

         Private Sub myDataGridView_DoubleClick(sender As Object, e As System.EventArgs)
            Try
               ' A double-click opens the record in view mode only when the panel has already been
               ' created and is currently hidden.
               If bLateralDobleClick AndAlso myPanel IsNot Nothing AndAlso Not myPanel.Visible Then
                  MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Ver)
               End If
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub

         ''' <summary>
         ''' Makes the visible panel follow the grid selection. The panel reloads only when the new
         ''' row's Id differs from the one being shown, so moving between cells of the same row does
         ''' nothing.
         ''' </summary>
         Private Sub myDataGridView_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
            Try
               Dim drSeleccion As DataRow = CogeRegistroActual(myDataGridView)
               If drSeleccion Is Nothing OrElse drSeleccion(NombreIdRegistro) Is DBNull.Value Then Exit Sub
               If myPanel IsNot Nothing AndAlso myPanel.Visible AndAlso myModiFormLateral.Id <> CInt(drSeleccion(NombreIdRegistro)) Then
                  ' In view mode, the panel follows the selection when either the view button or
                  ' double-click is enabled.
                  If myModiFormLateral.ModoVer Then
                     'Estoy visualizando
                     If bLateralBotonVer OrElse bLateralDobleClick Then
                        MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Ver)
                     End If
                  ElseIf myModiFormLateral.Id > 0 AndAlso bLateralBotonModificar Then
                     'Estoy modificando
                     MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Modificar)
                  End If
               End If
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub

         ''' <summary>
         ''' Keeps the panel's top level with the grid. While the panel is visible, the grid sits 3
         ''' pixels to the right of it.
         ''' </summary>
         Private Sub myDataGridView_Move(sender As Object, e As System.EventArgs)
            Try
               If myPanel IsNot Nothing Then
                  myPanel.Top = myDataGridView.Top
                  If myPanel.Visible Then
                     myDataGridView.Left = myPanel.Width + 3
                  End If
               End If
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub

         ''' <summary>
         ''' Keeps the panel exactly as tall as the grid.
         ''' </summary>
         Private Sub myDataGridView_Resize(sender As Object, e As System.EventArgs)
            Try
               If myPanel IsNot Nothing Then
                  myPanel.Height = myDataGridView.Height
               End If
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub

         ''' <summary>
         ''' After a user resize, the panel is capped at the form width when the child form is
         ''' wider. Otherwise it returns to the child form width plus the same 10-pixel margin used
         ''' at creation.
         ''' </summary>
         Private Sub GalvaraFormBusqueda20_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs)
            Try
               If myModiFormLateral IsNot Nothing Then
                  If myModiFormLateral.Width > Me.Width Then
                     myPanel.Width = Me.Width
                  Else
                     myPanel.Width = myModiFormLateral.Width + 10
                  End If
               End If
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub
#End Region
#Region "Búsqueda avanzada"
         ''' <summary>
         ''' Obtiene o establece el link para mostrar / ocultar la búsqueda avanzada.
         ''' </summary>
         ''' <value>Link a la búsqueda</value>
         ''' <remarks></remarks>
         <Category("Varios (controles)"), _
         Description("Obtiene o establece el link para mostrar / ocultar la búsqueda avanzada."), _
       Browsable(True)> _
         Public Property LinkBusquedaAvanzada As LinkLabel
            Get
               Return myLinkBusquedaAvanzada
            End Get
            Set(value As LinkLabel)
               myLinkBusquedaAvanzada = value
            End Set
         End Property

         ''' <summary>
         ''' Shows the link only if the filter group holds at least one FiltroBase or PanelGalvara
         ''' marked BusquedaAvanzada. The advanced panel and its two separators are created at the
         ''' first match and then the loop ends.
         ''' </summary>
         Private Sub VerLinkBusquedaAvanzada()
            Dim b As Control
            Dim filtroBase As FiltroBase = Nothing
            Dim filtroBaseSeparador As PanelGalvara = Nothing
            Try
               ' Without an assigned link there is no advanced search; the link stays hidden until
               ' a flagged filter is found.
               If myLinkBusquedaAvanzada Is Nothing Then Exit Sub
               myLinkBusquedaAvanzada.Visible = False
               For Each b In myGroupBoxFiltros.Controls
                  If TypeOf b Is FiltroBase OrElse TypeOf b Is PanelGalvara Then
                     If TypeOf b Is FiltroBase Then filtroBase = CType(b, FiltroBase)
                     If TypeOf b Is PanelGalvara Then filtroBaseSeparador = CType(b, PanelGalvara)
                     If filtroBase IsNot Nothing AndAlso filtroBase.BusquedaAvanzada Then
                     ElseIf filtroBaseSeparador IsNot Nothing AndAlso filtroBaseSeparador.BusquedaAvanzada Then
                     Else
                        Continue For
                     End If
                     myLinkBusquedaAvanzada.Visible = True
                     myPanelBusquedaAvanzada = New System.Windows.Forms.FlowLayoutPanel
                     ' The advanced panel starts directly below the filter group and stays hidden
                     ' until LinkClick shows it. AutoScroll lets a capped height scroll its
                     ' contents.
                     myPanelBusquedaAvanzada.Location = New System.Drawing.Point(myGroupBoxFiltros.Location.X, myGroupBoxFiltros.Location.Y + myGroupBoxFiltros.Height)
                     myPanelBusquedaAvanzada.Visible = False
                     myPanelBusquedaAvanzada.AutoScroll = True
                     myPanelBusquedaAvanzada.Width = myGroupBoxFiltros.Width

                     ' Two 1-pixel-high group boxes, 2 and 3 pixels above the group's bottom edge,
                     ' form a separator line. They stay hidden until LinkClick shows them.
                     myGroupboxSeparadorBusquedaAvanzada = New GroupBox
                     myGroupboxSeparadorBusquedaAvanzada.Location = New Drawing.Point(myGroupBoxFiltros.Location.X, myGroupBoxFiltros.Location.Y + myGroupBoxFiltros.Height - 2)
                     myGroupboxSeparadorBusquedaAvanzada.Width = myGroupBoxFiltros.Width - 1
                     myGroupboxSeparadorBusquedaAvanzada.Height = 1
                     myGroupboxSeparadorBusquedaAvanzada.Visible = False
                     myGroupboxSeparadorBusquedaAvanzada1 = New GroupBox
                     myGroupboxSeparadorBusquedaAvanzada1.Location = New Drawing.Point(myGroupBoxFiltros.Location.X, myGroupBoxFiltros.Location.Y + myGroupBoxFiltros.Height - 3)
                     myGroupboxSeparadorBusquedaAvanzada1.Width = myGroupBoxFiltros.Width - 1
                     myGroupboxSeparadorBusquedaAvanzada1.Height = 1
                     myGroupboxSeparadorBusquedaAvanzada1.Visible = False
                     ' All three controls are added to the filter group and brought to the front,
                     ' so they paint over the ordinary filters.
                     myGroupBoxFiltros.Controls.Add(myGroupboxSeparadorBusquedaAvanzada)
                     myGroupBoxFiltros.Controls.Add(myGroupboxSeparadorBusquedaAvanzada1)
                     myGroupBoxFiltros.Controls.Add(myPanelBusquedaAvanzada)
                     myPanelBusquedaAvanzada.BringToFront()
                     myGroupboxSeparadorBusquedaAvanzada.BringToFront()
                     myGroupboxSeparadorBusquedaAvanzada1.BringToFront()
                     Exit For
                  End If
               Next
            Catch ex As Exception
               ControlErrores.Log(ex, Me)
            End Try
         End Sub


         Private Sub LinkClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim i As Integer
            Dim altoFila As Integer
            Dim margen As Integer
            Dim maxANCHO As Integer
            Dim j As Integer

            ' The control counts are taken before any filter is moved, because moving a control
            ' changes both collections.
            Dim ini As Integer = Me.myGroupBoxFiltros.Controls.Count
            Dim iniAvanzada As Integer = Me.myPanelBusquedaAvanzada.Controls.Count

            ' The maximum margin starts at -1000 so that any filter's MargenPanelControles
            ' replaces it. The maximum width starts at 0.
            margen = -1000
            maxANCHO = 0
            Dim filtroBaseSeparador As PanelGalvara = Nothing
            Dim filtroBase As FiltroBase = Nothing
            Try
               ControlUX.SuspendDrawing(Me.myGroupBoxFiltros)
               ControlUX.SuspendDrawing(Me.myDataGridView)
               ControlUX.SuspendDrawing(Me.myPanelBusquedaAvanzada)
               ' The details grid is hidden before the layout changes.
               If InformacionDetalles IsNot Nothing Then
                  InformacionDetalles.OcultarGrid()
               End If

               myDataGridView.BringToFront()
               ' Button and link are anchored Top|Left while the group box changes height, so they
               ' are not dragged along. They return to Bottom|Right at the end.
               myButtonBuscar.Anchor = AnchorStyles.Top Or AnchorStyles.Left
               myLinkBusquedaAvanzada.Anchor = AnchorStyles.Top Or AnchorStyles.Left
               If Not myPanelBusquedaAvanzada.Visible Then
                  ControlUX.SuspendDrawing(myLinkBusquedaAvanzada)
                  myLinkBusquedaAvanzada.Text = "Ocultar búsqueda"
                  myPanelBusquedaAvanzada.Width = myGroupBoxFiltros.Width - 6
                  myGroupboxSeparadorBusquedaAvanzada.BackColor = EstiloPersonalizadoAplicacion.ColorFondoGroupBox
                  myGroupboxSeparadorBusquedaAvanzada1.BackColor = EstiloPersonalizadoAplicacion.ColorFondoGroupBox
                  myPanelBusquedaAvanzada.BackgroundImage = Nothing
                  myPanelBusquedaAvanzada.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                  ' Flagged filters are moved into the panel only on the first show. Later shows
                  ' reuse the stored panel height and the controls already moved.
                  If myPanelBusquedaAvanzada.Controls.Count = 0 Then
                     ' Loops backwards because adding a control to the panel takes it out of the
                     ' group box, which shifts the later indices. The panel therefore receives the
                     ' controls in reverse index order.
                     For i = ini - 1 To 0 Step -1
                        ' Both references are cleared on each pass, so a match from the previous
                        ' control cannot carry over.
                        filtroBaseSeparador = Nothing
                        filtroBase = Nothing
                        'hago el traslado del control del groupbox al flowlayoutpanel cuando se selecciona BusquedaAvanzada=TRUE.
                        If TypeOf myGroupBoxFiltros.Controls(i) Is PanelGalvara Then
                           filtroBaseSeparador = myGroupBoxFiltros.Controls(i)
                        ElseIf TypeOf myGroupBoxFiltros.Controls(i) Is FiltroBase Then
                           filtroBase = myGroupBoxFiltros.Controls(i)
                        End If
                        If filtroBase IsNot Nothing AndAlso filtroBase.BusquedaAvanzada Then
                        ElseIf filtroBaseSeparador IsNot Nothing AndAlso filtroBaseSeparador.BusquedaAvanzada Then
                        Else
                           Continue For
                        End If
                        myPanelBusquedaAvanzada.Controls.Add(myGroupBoxFiltros.Controls(i))
                        ' Each moved control gets the same small margin for the flow layout and is
                        ' made visible, since it may have been hidden inside the group box.
                        myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1).Margin = New Padding(2, 1, 12, 0)
                        myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1).Visible = True       'Añadir todo esto al panel de busqueda avanzada.

                        If TypeOf myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1) Is FiltroBase Then
                           filtroBase = myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1)
                           ' Tracks the largest label margin and the widest control, so that all
                           ' moved filters can be aligned in one column width.
                           If filtroBase.MargenPanelControles > margen Then
                              margen = filtroBase.MargenPanelControles
                           End If
                           If filtroBase.Width > maxANCHO Then
                              maxANCHO = filtroBase.Width
                           End If
                        ElseIf TypeOf myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1) Is PanelGalvara Then
                           filtroBaseSeparador = myPanelBusquedaAvanzada.Controls(myPanelBusquedaAvanzada.Controls.Count - 1)
                           ' Children of a moved separator panel are made visible as well.
                           For j = 0 To (filtroBaseSeparador.Controls.Count - 1)
                              filtroBaseSeparador.Controls(j).Visible = True
                           Next
                           For j = 0 To (filtroBaseSeparador.Controls.Count - 1)      'filtro
                              If TypeOf filtroBaseSeparador.Controls(j) Is FiltroBase Then
                                 ' Flips Checked and flips it back, so the value ends up as it
                                 ' was. Whatever the setter does runs twice.
                                 CType(filtroBaseSeparador.Controls(j), FiltroBase).Checked = Not CType(filtroBaseSeparador.Controls(j), FiltroBase).Checked
                                 CType(filtroBaseSeparador.Controls(j), FiltroBase).Checked = Not CType(filtroBaseSeparador.Controls(j), FiltroBase).Checked
                              End If
                           Next
                           If filtroBaseSeparador.Width > maxANCHO Then
                              maxANCHO = filtroBaseSeparador.Width
                           End If
                        End If
                     Next
                     iniAvanzada = myPanelBusquedaAvanzada.Controls.Count

                     ' Gives every moved control the common width and margin. The panel height is
                     ' also measured: while the running height is under 100, any control starting
                     ' below it pushes it to that control's bottom edge. Rows at Top 1 and Top 27,
                     ' each 25 high, give 26 and then 52.
                     For i = 0 To iniAvanzada - 1
                        'Ajustar maximo ancho
                        If TypeOf myPanelBusquedaAvanzada.Controls(i) Is FiltroBase Then
                           filtroBase = myPanelBusquedaAvanzada.Controls(i)
                           filtroBase.MargenPanelControles = margen
                           filtroBase.Width = maxANCHO
                           If filtroBase.Top > altoFila And altoFila < 100 Then
                              altoFila = filtroBase.Top + filtroBase.Height
                           End If
                        ElseIf TypeOf myPanelBusquedaAvanzada.Controls(i) Is PanelGalvara Then
                           filtroBaseSeparador = myPanelBusquedaAvanzada.Controls(i)
                           filtroBaseSeparador.Width = maxANCHO
                           If filtroBaseSeparador.Top > altoFila And altoFila < 100 Then
                              altoFila = filtroBaseSeparador.Top + filtroBaseSeparador.Height
                           End If
                        End If
                     Next

                     ' The height gets 5 pixels of padding and is capped at 100, with AutoScroll
                     ' handling the overflow. For example, 52 becomes 57, and anything of 100 or
                     ' more becomes 100.
                     If altoFila < 100 Then
                        Me.myAltoPanelBusquedaAvanzada = altoFila + 5
                     Else
                        Me.myAltoPanelBusquedaAvanzada = 100
                     End If
                  End If
                  ' The group box grows by the panel height plus 6. The grid moves down and
                  ' shrinks by the same amount, so its bottom edge stays in place. The hide branch
                  ' subtracts exactly this, so a show followed by a hide restores the layout.
                  myGroupBoxFiltros.Height = myGroupBoxFiltros.Height + myAltoPanelBusquedaAvanzada + 6
                  myDataGridView.Top = myDataGridView.Location.Y + myAltoPanelBusquedaAvanzada + 6
                  myDataGridView.Height = myDataGridView.Height - myAltoPanelBusquedaAvanzada - 6
                  myPanelBusquedaAvanzada.Height = myAltoPanelBusquedaAvanzada
                  myPanelBusquedaAvanzada.Visible = True
                  myGroupboxSeparadorBusquedaAvanzada.Visible = True
                  myGroupboxSeparadorBusquedaAvanzada1.Visible = True
                  myGroupboxSeparadorBusquedaAvanzada.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                  myGroupboxSeparadorBusquedaAvanzada1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                  ControlUX.ResumeDrawing(myLinkBusquedaAvanzada)
               Else
                  ' Hiding keeps the filters inside the panel and keeps the stored height, so the
                  ' next show skips the move.
                  myLinkBusquedaAvanzada.Text = "Búsqueda avanzada"
                  myPanelBusquedaAvanzada.Visible = False
                  myGroupboxSeparadorBusquedaAvanzada.Visible = False
                  myGroupboxSeparadorBusquedaAvanzada1.Visible = False
                  myGroupBoxFiltros.Height = myGroupBoxFiltros.Height - myAltoPanelBusquedaAvanzada - 6
                  myDataGridView.Top = myDataGridView.Location.Y - myAltoPanelBusquedaAvanzada - 6
                  myDataGridView.Height = myDataGridView.Height + myAltoPanelBusquedaAvanzada + 6
                  myPanelBusquedaAvanzada.Height = myAltoPanelBusquedaAvanzada
               End If
               ' Restores the usual bottom-right anchoring, now that the heights have settled.
               myButtonBuscar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
               myLinkBusquedaAvanzada.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
               ControlUX.ResumeDrawing(Me.myPanelBusquedaAvanzada)
               ControlUX.ResumeDrawing(Me.myGroupBoxFiltros)
               ControlUX.ResumeDrawing(Me.myToolStripContainer)
               ControlUX.ResumeDrawing(Me.myDataGridView)
            Catch ex As Exception
               ' After logging, drawing of the grid is resumed so that it does not stay frozen.
               ControlErrores.Log(ex, Me)
               ControlUX.ResumeDrawing(Me.myDataGridView)
            End Try
         End Sub
#End Region
#End Region

      End Class

#End Region

   End Class

End Namespace
