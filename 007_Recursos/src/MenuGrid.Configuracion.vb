' Partial MenuGrid context-menu handlers that load, reset and change how a grid and its form are
' displayed. Loading takes one of two paths. When GLOBAL_IdAplicacion is 2, settings come from the
' in-memory tables GLOBAL_ConfiguracionGrids and GLOBAL_ConfiguracionFormulario, filtered through
' their shared DefaultView. Otherwise they come from a stored procedure plus form-level rows. Both
' paths apply column widths, order, wrapping and sorting before form geometry, then raise
' VistaModificada. Restoring puts columns back from myListColumnasInicial, drops saved settings,
' and resets the search form found in myFormularioBusqueda20, which other handlers reuse and which
' must be resolved before they run.
Option Explicit On
Imports Recursos.Comun
Imports Recursos.Comun.Datos

Partial Public Class MenuGrid
  Inherits ContextMenuStrip

#Region "Atributos"

#End Region

#Region "Métodos Ventana Contextual"

  Public Overridable Sub myMenuRecargarConf_Click(sender As Object, e As EventArgs) Handles myMenuRecargarConf.Click
    Try
      ' Nothing is loaded in the designer, so design-time instances never touch the global tables.
      If GLOBAL_TiempoDiseno = True Then Exit Sub
      Dim myGestorParametros As New GestorParametros
      ' Application 2 works from the cached GLOBAL_ConfiguracionGrids table, and every other
      ' application queries the database in the Else branch.
      If GLOBAL_IdAplicacion = 2 AndAlso IsNullOrNothing(GLOBAL_ConfiguracionGrids) = False Then
        If myFormularioBusqueda20 Is Nothing Then
          ' Form may not be a GalvaraFormBusqueda20, so the grid's containing form is tried next.
          ' The result is cached in the field for later calls.
          myFormularioBusqueda20 = TryCast(Form, Comun.ControlUX.GalvaraFormBusqueda20)
          If myFormularioBusqueda20 Is Nothing Then
            myFormularioBusqueda20 = TryCast(myDataGridView.FindForm, Comun.ControlUX.GalvaraFormBusqueda20)
          End If
        End If
        'tengo que mirar si hay apariencia que coja
        Dim myFiltro As String
        If myFormularioBusqueda20 IsNot Nothing Then
          ' An appearance id picks one exact configuration. For example, IdApariencia 5 gives
          ' "IdConfiguracionGrid=5", while 0 or a null value falls back to the row marked
          ' predeterminada=1.
          If CInt(IsNullOrNothing(myFormularioBusqueda20.IdApariencia, 0)) <> 0 Then
            myFiltro = "IdConfiguracionGrid=" & myFormularioBusqueda20.IdApariencia
          Else
            myFiltro = "predeterminada=1"
          End If
        Else
          myFiltro = "predeterminada=1"
        End If

        'Buscamos si existe configuración general para la identidad + Formulario + Grid
        Try
        ' The filter combines identity, form name, grid name and the appearance clause. For
        ' identity 3 it reads like "IdIdentidad= 3 and Formulario = 'F' and NombreGrid='G' and
        ' predeterminada=1". It is set on the shared DefaultView, so the Finally block must clear
        ' it.
        GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "IdIdentidad= " & GLOBAL_IdIdentidad & " and Formulario = '" & myForm.Name & "' and NombreGrid='" & myDataGridView.Name & "' and " & myFiltro
        myDataTableConfiguracion = GLOBAL_ConfiguracionGrids.DefaultView.ToTable
        myDataGridView.SuspendLayout()
        'Si existen configuraciones de Grid
        If myDataTableConfiguracion.Rows.Count <> 0 Then
          ' Only the first matching row is used, even when the filter matches several.
          EstableceAnchoColumnas(myDataTableConfiguracion.Rows(0)("AnchoColumnas"))
          EstableceOrdenColumnas(myDataTableConfiguracion.Rows(0)("OrdenColumnas"))
          EstableceMultilineaColumnas(CStr(IsNullOrNothing(myDataTableConfiguracion.Rows(0)("MultilineaColumnas"), "")))
          ' CreaOrdenacionColumnas only builds the sort from the stored value, and
          ' AplicaOrdenacionColumnas further down applies it once the form-level toggles are set.
          CreaOrdenacionColumnas(myDataTableConfiguracion.Rows(0)("OrdenadoPor"))
          If myFormularioBusqueda20 IsNot Nothing Then
            ' The stored flags mean "hide", so they are negated; a null OcultarBarra or
            ' OcultarMenus becomes 0, which leaves the toolbar and menus visible.
            myFormularioBusqueda20.CambiarVisibilidadToolStrip(Not CBool(IsNullOrNothing(myDataTableConfiguracion.Rows(0)("OcultarBarra"), 0)))
            myFormularioBusqueda20.CambiarVisibilidadMenus(Not CBool(IsNullOrNothing(myDataTableConfiguracion.Rows(0)("OcultarMenus"), 0)))
            myFormularioBusqueda20.AjustarGrid(CBool(IsNullOrNothing(myDataTableConfiguracion.Rows(0)("AjustarGrid"), 0)))
          End If

          AplicaOrdenacionColumnas()
          'Tiene que estar relacionada con la configuración Grid

          GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "IdConfiguracionGrid = " & CInt(GLOBAL_ConfiguracionGrids.DefaultView.ToTable.Rows(0)("IdConfiguracionGrid"))
          myDataTableConfiguracion = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable
          If myDataTableConfiguracion.Rows.Count > 0 Then
            Dim Clave As String
            Dim Valor As String
            ' Each key is handled by the first matching block, and Continue For skips the rest.
            ' Any key that is not Alto, Ancho, Posicion or OcultarFiltros is treated as the name
            ' of a toolbar in the top panel.
            For Each myDataRow As DataRow In myDataTableConfiguracion.Rows
              Clave = CogeTextoSinNulos(myDataRow("Clave"))
              Valor = CogeTextoSinNulos(myDataRow("Valor"))
              Dim myFormularioBusquedaAttach20 As Comun.ControlUX.GalvaraFormBusqueda20
              myFormularioBusquedaAttach20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)
              ' Window height, width, position, filters and toolbars from saved keys are applied
              ' only when myForm is not a GalvaraFormBusqueda20 or its IdControlFondo is 0.
              If myFormularioBusquedaAttach20 Is Nothing OrElse myFormularioBusquedaAttach20.IdControlFondo = 0 Then
                If Clave = "Alto" Then
                  myForm.Height = CInt(Valor)
                  Continue For
                End If
              End If
              If myFormularioBusquedaAttach20 Is Nothing OrElse myFormularioBusquedaAttach20.IdControlFondo = 0 Then
                If Clave = "Ancho" Then
                  myForm.Width = CInt(Valor)
                  Continue For
                End If
              End If
              If myFormularioBusquedaAttach20 Is Nothing OrElse myFormularioBusquedaAttach20.IdControlFondo = 0 Then
                If Clave = "Posicion" Then
                  ' Posicion is stored as two numbers split at the first comma; the text after it
                  ' becomes Y, so in "100,200" the Right part is the last 3 characters, "200".
                  myForm.Location = New Point(CInt(Strings.Left(Valor, InStr(Valor, ","))), CInt(Strings.Right(Valor, Len(Valor) - InStr(Valor, ","))))
                  Continue For
                End If
              End If
              If myFormularioBusquedaAttach20 Is Nothing OrElse myFormularioBusquedaAttach20.IdControlFondo = 0 Then
                If Clave = "OcultarFiltros" Then
                  ' The filter box is made visible before VisibilidadFiltros is called, so that
                  ' call always starts from the same visible state.
                  If CBool(Valor) = True Then
                    If myFormularioBusqueda20 Is Nothing Then
                      myFormularioBusqueda20 = TryCast(Form, Comun.ControlUX.GalvaraFormBusqueda20)
                      If myFormularioBusqueda20 Is Nothing Then
                        myFormularioBusqueda20 = TryCast(myDataGridView.FindForm, Comun.ControlUX.GalvaraFormBusqueda20)
                      End If
                    End If
                    If myFormularioBusqueda20 IsNot Nothing Then
                      myFormularioBusqueda20.GroupBoxFiltros.Visible = True
                      ControlUX.VisibilidadFiltros(myFormularioBusqueda20.GroupBoxFiltros, myDataGridView, Nothing)
                    End If
                  End If

                  Continue For
                End If
              End If
              If myFormularioBusquedaAttach20 Is Nothing OrElse myFormularioBusquedaAttach20.IdControlFondo = 0 Then
                'Si es el toolstrip de navegación 
                If myFormularioBusqueda20 Is Nothing Then
                  myFormularioBusqueda20 = TryCast(Form, Comun.ControlUX.GalvaraFormBusqueda20)
                  If myFormularioBusqueda20 Is Nothing Then
                    myFormularioBusqueda20 = TryCast(myDataGridView.FindForm, Comun.ControlUX.GalvaraFormBusqueda20)
                  End If
                End If
                If myFormularioBusqueda20 IsNot Nothing Then
                  For Each toolbar As ToolStrip In myFormularioBusqueda20.ToolStripContainer.TopToolStripPanel.Controls
                    If toolbar.Name = Clave Then
                      ' Only the exact text "1" shows the toolbar, and any other value hides it.
                      If Valor = "1" Then
                        toolbar.Visible = True
                      Else
                        toolbar.Visible = False
                      End If
                      For Each item As ToolStripItem In myFormularioBusqueda20.MenuContextualBarra.Items
                        ' The context-menu item whose Tag is this same toolbar gets the check
                        ' image when the toolbar is shown, which keeps the menu in step with the
                        ' toolbar.
                        If IsNullOrNothing(TryCast(item.Tag, ToolStrip)) = False AndAlso TryCast(item.Tag, ToolStrip).Name = toolbar.Name Then
                          If toolbar.Visible = True Then
                            item.Image = My.Resources.CheckSi
                          Else
                            item.Image = Nothing
                          End If
                          Exit For
                        End If
                      Next
                      Exit For
                    End If
                  Next

                End If
              End If

            Next
            Dim myFormularioBusquedaAttachGalvaraPadre20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)

            If Not myFormularioBusquedaAttachGalvaraPadre20 Is Nothing Then
              ' Resolution handling runs after all saved sizes and positions are applied, so it
              ' works on the final geometry.
              myFormularioBusquedaAttachGalvaraPadre20.ControlarResolucion()
            End If

          End If
        End If
        Finally
        ' Clearing both RowFilters leaves the shared views unfiltered for other grids. Resuming
        ' layout here matches the SuspendLayout above, even when an exception is thrown.
        GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = ""
        GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = ""
        myDataGridView.ResumeLayout()
        End Try
        ' Listeners are told the view changed only after the filters are cleared and layout is
        ' resumed.
        RaiseEvent VistaModificada(sender, e)
      Else
        'Buscamos si existe configuración general para la identidad + Formulario + Grid
        myGestorParametros = New GestorParametros
        myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad, SqlDbType.Int)
        ' When no form is set yet, the grid's containing form is assigned to Form.
        ' bPermitirConfiguracion is held at False during that assignment and then restored to its
        ' earlier value.
        If myForm Is Nothing Then
          Dim bGuardadoPermitirConfiguracion As Boolean = bPermitirConfiguracion
          bPermitirConfiguracion = False
          Form = Grid.FindForm
          bPermitirConfiguracion = bGuardadoPermitirConfiguracion
        End If
        myGestorParametros.Add("@Formulario", myForm.Name, SqlDbType.VarChar)
        myGestorParametros.Add("@NombreGrid", myDataGridView.Name, SqlDbType.VarChar)
        ' The stored procedure gets identity, form name and grid name, and its first row, if any,
        ' is applied the same way as the cached path.
        myDataTableConfiguracion = Datos.Select(GLOBAL_NombreProcMenuGridSelect, myGestorParametros)
        myDataGridView.SuspendLayout()
        'Si existen configuraciones de Grid
        If myDataTableConfiguracion.Rows.Count <> 0 Then
          EstableceAnchoColumnas(myDataTableConfiguracion.Rows(0)("AnchoColumnas"))
          EstableceOrdenColumnas(myDataTableConfiguracion.Rows(0)("OrdenColumnas"))
          EstableceMultilineaColumnas(CStr(IsNullOrNothing(myDataTableConfiguracion.Rows(0)("MultilineaColumnas"), "")))
          CreaOrdenacionColumnas(myDataTableConfiguracion.Rows(0)("OrdenadoPor"))
          AplicaOrdenacionColumnas()
        End If
        myDataGridView.ResumeLayout()
        RaiseEvent VistaModificada(sender, e)
        If Not GLOBAL_ConfiguracionFormulario Is Nothing AndAlso GLOBAL_ConfiguracionFormulario.Rows.Count > 0 Then
          Dim Clave As String
          Dim Valor As String

          ' Here form-level rows are matched by form name only, not by grid configuration id.
          GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "Formulario = '" & myForm.Name & "'"
          Dim myDataTable As DataTable = Nothing
          myDataTable = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable

          If myDataTable IsNot Nothing AndAlso myDataTable.Rows.Count > 0 Then
            For Each myDataRow As DataRow In myDataTable.Rows
              Clave = CogeTextoSinNulos(myDataRow("Clave"))
              Valor = CogeTextoSinNulos(myDataRow("Valor"))

              If Clave = "Alto" Then
                myForm.Height = CInt(Valor)
              ElseIf Clave = "Ancho" Then
                myForm.Width = CInt(Valor)
              ElseIf Clave = "Posicion" Then
                myForm.Location = New Point(CInt(Strings.Left(Valor, InStr(Valor, ","))), CInt(Strings.Right(Valor, Len(Valor) - InStr(Valor, ","))))
              ElseIf Clave = "ModoVisualizacion" And TypeOf myForm Is Comun.ControlUX.GalvaraFormBusqueda20 Then
                CType(myForm, Comun.ControlUX.GalvaraFormBusqueda20).LateralBotonNuevo = Valor = "1"
                CType(myForm, Comun.ControlUX.GalvaraFormBusqueda20).LateralBotonModificar = Valor = "1"
                CType(myForm, Comun.ControlUX.GalvaraFormBusqueda20).LateralBotonVer = Valor = "1"
                CType(myForm, Comun.ControlUX.GalvaraFormBusqueda20).LateralDobleClick = Valor = "1"
              ElseIf Clave = "OcultarFiltros" Then
                If CBool(Valor) = True Then
                  If myFormularioBusqueda20 Is Nothing Then
                    myFormularioBusqueda20 = TryCast(Form, Comun.ControlUX.GalvaraFormBusqueda20)
                    If myFormularioBusqueda20 Is Nothing Then
                      myFormularioBusqueda20 = TryCast(myDataGridView.FindForm, Comun.ControlUX.GalvaraFormBusqueda20)
                    End If
                  End If
                  If myFormularioBusqueda20 IsNot Nothing Then
                    myFormularioBusqueda20.GroupBoxFiltros.Visible = True
                    ControlUX.VisibilidadFiltros(myFormularioBusqueda20.GroupBoxFiltros, myDataGridView, Nothing)
                  End If

                End If
              End If
            Next

          End If
          ' Resolution is checked whenever the form-level table has rows, even if none matched
          ' this form.
          Dim myFormularioBusquedaAttachGalvara20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)

          If Not myFormularioBusquedaAttachGalvara20 Is Nothing Then
            myFormularioBusquedaAttachGalvara20.ControlarResolucion()
          End If
          GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = ""
        End If
      End If
    Catch ex As Exception
      ' Errors from either path are logged against the form, so a bad saved value stops the rest
      ' of the load instead of reaching the caller.
      Log(ex, myForm, False)
    End Try
  End Sub

  Public Overridable Sub myMenuRestaurar_Click(sender As Object, e As EventArgs) Handles myMenuRestaurar.Click
    Try
      myDataGridView.SuspendLayout()
      ' Each column gets back the state captured in myListColumnasInicial. AutoSizeMode is
      ' restored before Width so the width applies under the original sizing mode.
      For Each myColumnaGridInfo In myListColumnasInicial
        myDataGridView.Columns(myColumnaGridInfo.ColumnaNombreInterno).AutoSizeMode = myColumnaGridInfo.TipoAutoSizeEstado
        myDataGridView.Columns(myColumnaGridInfo.ColumnaNombreInterno).Visible = myColumnaGridInfo.VisibleEstado
        myDataGridView.Columns(myColumnaGridInfo.ColumnaNombreInterno).DisplayIndex = myColumnaGridInfo.DisplayIndexEstado
        myDataGridView.Columns(myColumnaGridInfo.ColumnaNombreInterno).Width = myColumnaGridInfo.AnchoEstado
        ' Wrapping is copied from the stored column's own cell style rather than from a separate
        ' saved state field.
        myDataGridView.Columns(myColumnaGridInfo.ColumnaNombreInterno).DefaultCellStyle.WrapMode = myColumnaGridInfo.Columna.DefaultCellStyle.WrapMode
      Next
      ' Saved settings are deleted in the database only outside application 2, and only when a
      ' delete procedure name is configured.
      If GLOBAL_IdAplicacion <> 2 Then
        If GLOBAL_NombreProcMenuGridDelete <> "" Then
          Dim myGestorParametros As New GestorParametros
          myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad, SqlDbType.Int)
          myGestorParametros.Add("@Formulario", myForm.Name, SqlDbType.VarChar)
          myGestorParametros.Add("@NombreGrid", myDataGridView.Name, SqlDbType.VarChar)
          Datos.Execute(GLOBAL_NombreProcMenuGridDelete, myGestorParametros)
        End If
        BorrarElementosConfiguracion()
      End If
      myDataGridView.ResumeLayout()
      BorrarElementosConfiguracion()
      If Not myFormularioBusqueda20 Is Nothing Then
        ' The search form returns to its stored Alto, Ancho and Posicion, and its toolbar and
        ' menus are shown again.
        myFormularioBusqueda20.Height = myFormularioBusqueda20.Alto
        myFormularioBusqueda20.Width = myFormularioBusqueda20.Ancho
        myFormularioBusqueda20.Location = myFormularioBusqueda20.Posicion
        myFormularioBusqueda20.CambiarVisibilidadToolStrip(True)
        myFormularioBusqueda20.CambiarVisibilidadMenus(True)
        ' Filters are only toggled back when hidden. The fade effect is turned off and drawing is
        ' suspended, so the change happens in one repaint.
        If myFormularioBusqueda20.GroupBoxFiltros.Visible = False Then
          myFormularioBusqueda20.RealizarEfectoAtenuacion = False
          ControlUX.SuspendDrawing(myFormularioBusqueda20)
          ControlUX.VisibilidadFiltros(myFormularioBusqueda20.GroupBoxFiltros, myDataGridView, Nothing)
          ControlUX.ResumeDrawing(myFormularioBusqueda20)
        End If
        ' The grid regains the filter box's height when filters end up hidden. For example,
        ' AltoGrid 300 with a hidden 80-pixel box gives 380, and with the box visible it stays
        ' 300.
        myFormularioBusqueda20.GridPrincipal.Height = myFormularioBusqueda20.AltoGrid + CInt(IIf(myFormularioBusqueda20.GroupBoxFiltros.Visible, 0, myFormularioBusqueda20.GroupBoxFiltros.Height))
        myFormularioBusqueda20.LateralDobleClick = False
        myFormularioBusqueda20.LateralBotonVer = False
        myFormularioBusqueda20.LateralBotonNuevo = False
        myFormularioBusqueda20.LateralBotonModificar = False
        ' The view-mode menu is reset to Normal to match the side-panel options just cleared.
        If IsNullOrNothing(myMenuModoVisualizacionNormal) = False Then
          myMenuModoVisualizacionNormal.Checked = True
          myMenuModoVisualizacionModificacion.Checked = False
        End If

      Else
        ' When no search form was resolved, only GalvaraFormModi20 forms get their geometry
        ' reset.
        If (TypeOf myForm Is Comun.ControlUX.GalvaraFormModi20) Then
          myForm.Height = CType(myForm, Comun.ControlUX.GalvaraFormModi20).Alto
          myForm.Width = CType(myForm, Comun.ControlUX.GalvaraFormModi20).Ancho
          myForm.Location = CType(myForm, Comun.ControlUX.GalvaraFormModi20).Posicion
        End If

      End If
      ' The in-memory form rows for this form's five restorable keys are removed too, so a later
      ' reload does not reapply them.
      If GLOBAL_IdAplicacion <> 2 AndAlso IsNullOrNothing(GLOBAL_ConfiguracionFormulario) = False Then
        For i As Integer = 0 To GLOBAL_ConfiguracionFormulario.Rows.Count - 1
          If CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Formulario")) = myForm.Name AndAlso
                      (CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Clave")) = "Alto" Or
                      CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Clave")) = "Ancho" Or
                      CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Clave")) = "Posicion" Or
                  CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Clave")) = "ModoVisualizacion" Or
                  CStr(GLOBAL_ConfiguracionFormulario.Rows(i)("Clave")) = "OcultarFiltros") Then
            'Borramos la fila
            GLOBAL_ConfiguracionFormulario.Rows(i).Delete()
          End If
        Next
        ' AcceptChanges removes the rows marked as deleted and clears row states, so the removal
        ' exists only in memory.
        GLOBAL_ConfiguracionFormulario.AcceptChanges()
      End If


      If Not myFormularioBusqueda20 Is Nothing Then
        ' Resolution is rechecked after the restored geometry and filter height are in place.
        myFormularioBusqueda20.ControlarResolucion()
      End If
    Catch ex As Exception
      Log(ex, myForm, False)
    End Try
  End Sub

  Public Overridable Sub myMenuModoVisualizacionNormal_Click(sender As Object, e As EventArgs) Handles myMenuModoVisualizacionNormal.Click
    Try
      ' Normal mode turns off all four side-panel options, marks only Normal as checked, and
      ' closes the side panel.
      myFormularioBusqueda20.LateralBotonNuevo = False
      myFormularioBusqueda20.LateralBotonModificar = False
      myFormularioBusqueda20.LateralBotonVer = False
      myFormularioBusqueda20.LateralDobleClick = False
      myMenuModoVisualizacionNormal.Checked = True
      myMenuModoVisualizacionModificacion.Checked = False
      If myFormularioBusqueda20 IsNot Nothing Then
        myFormularioBusqueda20.CerrarPanelLateral()
      End If
    Catch ex As Exception
      Log(ex, myForm, True, "[myMenuModoVisualizacionNormal_Click]")
    End Try
  End Sub

  Public Overridable Sub myMenuModoVisualizacionModificacion_Click(sender As Object, e As EventArgs) Handles myMenuModoVisualizacionModificacion.Click
    Try
      ' Modification mode turns on all four side-panel options and swaps the menu checks, but
      ' leaves the side panel as it is.
      myFormularioBusqueda20.LateralBotonNuevo = True
      myFormularioBusqueda20.LateralBotonModificar = True
      myFormularioBusqueda20.LateralBotonVer = True
      myFormularioBusqueda20.LateralDobleClick = True
      myMenuModoVisualizacionNormal.Checked = False
      myMenuModoVisualizacionModificacion.Checked = True
    Catch ex As Exception
      Log(ex, myForm, True, "[myMenuModoVisualizacionNormal_Click]")
    End Try
  End Sub

  Public Overridable Sub myMenuPintarCeldasSeleccionadas_Click(sender As Object, e As EventArgs) Handles myMenuPintarCeldasSeleccionadas.Click
    Try
      Dim myPintarConfig As New PintarConfigForm
      ' The painting dialog works directly on this grid, and it is shown modally and disposed once
      ' closed.
      myPintarConfig.DataGridView = myDataGridView
      myPintarConfig.ShowDialog()
      myPintarConfig.Dispose()
    Catch ex As Exception
      Log(ex, myForm, False)
    End Try
  End Sub

  Public Overridable Sub myMenuAcercaDe_Click(sender As Object, e As EventArgs) Handles myMenuAcercaDe.Click
    Try
      Dim myAboutBox As New AboutMenuGridForm
      myAboutBox.ShowDialog()
      myAboutBox.Dispose()
    Catch ex As Exception
      Log(ex, myForm, False)
    End Try
  End Sub

  Public Overridable Sub myMenuNumeroElementos_Click(sender As Object, e As EventArgs) Handles myMenuNumeroElementos.Click
    Try
      ' The clipboard gets whatever text the menu item's Tag holds at click time.
      My.Computer.Clipboard.SetText(CStr(myMenuNumeroElementos.Tag))
    Catch ex As Exception
      Log(ex, myForm, False)
    End Try
  End Sub

  Public Overridable Sub myMenuNumeroElementosNumericos_Click(sender As Object, e As EventArgs) Handles myMenuNumeroElementosNumericos.Click
    Try
      ' Same as the item above, but it reads the numeric-count item's Tag.
      My.Computer.Clipboard.SetText(CStr(myMenuNumeroElementosNumericos.Tag))
    Catch ex As Exception
      Log(ex, myForm, False)
    End Try
  End Sub

#End Region

End Class
