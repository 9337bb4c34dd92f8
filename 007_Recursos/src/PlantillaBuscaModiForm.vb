' Form for browsing, adding, renaming and deleting rows of one table through stored procedures. On
' load it wires the button, combo and text box handlers, then Buscar fills the shared myDataTable
' and binds it to the combo. Changing the combo selection copies the displayed name into the text
' box. Nuevo and Modificar edit myDataTable in memory and send the change through a GestorEnlaces
' that maps columns to parameters, while Eliminar runs the delete procedure first and only then
' removes the row locally. All three depend on Buscar having run, because they use myDataTable.
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun
Imports Recursos.Comun.Eventos
Imports Recursos.Comun.Datos
Imports System.Windows.Forms.Control

Public Class PlantillaBuscaModiForm

    ''' <summary>
    ''' Filled by Buscar and bound to the combo, so adding or changing rows here is reflected in the
    ''' combo's list through the binding.
    ''' </summary>
    Dim myDataTable As DataTable

    '-------------------------------------------------------------------------------
    ' NOTAS:
    '
    ' - No hay validación de datos al marcharse del control, sólo al intentar 
    '   insertar o actualizar
    ' 
    '-------------------------------------------------------------------------------


    '--------------------------------------------------------------------------------

    Private Sub Form_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        '--------MANEJADORES DE EVENTOS --------------------

        ' Botones
        AddHandler uxbtnNuevo.Click, AddressOf Nuevo
        AddHandler uxbtnModificar.Click, AddressOf Modificar
        AddHandler uxbtnEliminar.Click, AddressOf Eliminar


        ' Combos
        AddHandler uxcmbTiposDocumentos.KeyPress, AddressOf ComboEscribe


        ' TextBoxs
        AddHandler uxtxtNombre.Click, AddressOf SeleccionaTodoEnFoco ' <-- Un click selecciona todo el texto

        '-------FIN MANEJADORES DE EVENTOS ------------------
        ' Imágenes de los botones
        CargaIconos(Me)

        ' Must run before any button is used, since Nuevo, Modificar and Eliminar all assume
        ' myDataTable is already set.
        Buscar()
    End Sub


    Private Sub Buscar(Optional ByVal sender As Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        Dim myParametros = New GestorParametros

        ' The select procedure receives an empty parameter collection.
        myDataTable = Recursos.Comun.Datos.Select("up_fx_Prueba_Select", myParametros)

        ' Display and value columns are set before DataSource, so SelectedValue yields the
        ' IdPrueba that Eliminar sends to the delete procedure.
        uxcmbTiposDocumentos.DisplayMember = "NombrePrueba"
        uxcmbTiposDocumentos.ValueMember = "IdPrueba"
        uxcmbTiposDocumentos.DataSource = myDataTable

    End Sub


    Private Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myEnlaces = New GestorEnlaces
        Dim regional As DataRow

        If String.IsNullOrEmpty(uxtxtNombre.Text) Then
            MsgBox("Por favor escriba un nombre.", MsgBoxStyle.Exclamation, "Guardar")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        regional = myDataTable.NewRow()
        myDataTable.Rows.Add(regional)
        With regional
            .Item("NombrePrueba") = uxtxtNombre.Text
        End With

        myEnlaces.ProcedimientoInsert = "up_fx_Prueba_Insert"
        myEnlaces.Add("IdPrueba", "@IdPrueba", True)
        myEnlaces.Add("NombrePrueba", "@Nombre")
        myEnlaces.DataSource = myDataTable
        myEnlaces.Actualiza()


        ' The inserted row is last in the bound list, so selecting the last index shows it: with 3
        ' existing items, the table grows to 4 and index 3 is selected.
        If uxcmbTiposDocumentos.Items.Count > 0 Then
            uxcmbTiposDocumentos.SelectedIndex = uxcmbTiposDocumentos.Items.Count - 1
        End If
        Cursor = Cursors.Default

    End Sub

    Private Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myEnlaces = New GestorEnlaces
        Dim regional As DataRow

        Cursor = Cursors.WaitCursor

        ' The wait cursor is already set here, so each early exit restores the default cursor
        ' before showing its message.
        If String.IsNullOrEmpty(uxtxtNombre.Text) Then
            Cursor = Cursors.Default
            MsgBox("Por favor escriba un nombre.", MsgBoxStyle.Exclamation, "Guardar")
            Exit Sub
        End If

        ' Edits whichever row is selected in the combo; with no rows the method warns and stops.
        regional = CogeRegistroActual(uxcmbTiposDocumentos)
        If regional Is Nothing Then
            Cursor = Cursors.Default
            MsgBox("No hay registros.", MsgBoxStyle.Exclamation, "Guardar")
            Exit Sub
        End If
        With regional
            .Item("NombrePrueba") = uxtxtNombre.Text
        End With

        myEnlaces.ProcedimientoUpdate = "up_fx_Prueba_Update"
        myEnlaces.Add("IdPrueba", "@IdPrueba", True)
        myEnlaces.Add("NombrePrueba", "@Nombre")
        myEnlaces.DataSource = myDataTable
        myEnlaces.Actualiza()

        Cursor = Cursors.Default
    End Sub

    Private Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim regional As DataRow

        If uxcmbTiposDocumentos.Items.Count = 0 Then
            MsgBox("No hay registros.", MsgBoxStyle.Exclamation, "Eliminación")
            Exit Sub
        End If

        Try

            If MsgBox("¿Confirma la eliminación?", MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
                Cursor = Cursors.WaitCursor

                ' The server delete runs before the local removal, so if it throws, the row stays
                ' in the combo and the Catch reports the failure.
                Execute("up_fx_Prueba_Delete", "@IdPrueba", CStr(uxcmbTiposDocumentos.SelectedValue))

                'Borramos el registro de la DataTable.
                regional = CogeRegistroActual(uxcmbTiposDocumentos)
                regional.Delete()
                ' AcceptChanges turns the row marked as deleted into an actual removal from the
                ' table instead of a pending deletion.
                myDataTable.AcceptChanges()


                Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox("No se ha podido eliminar el elemento seleccionado.", MsgBoxStyle.Information, "Eliminación")
        End Try
    End Sub

    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    '--------------------------------------------------------------------------------
    ' Cambio de selección del combo
    '--------------------------------------------------------------------------------
    Private Sub uxcmbTiposDocumentos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTiposDocumentos.SelectedIndexChanged
        ' When the combo is empty, the text box keeps its current text.
        If uxcmbTiposDocumentos.Items.Count > 0 Then
            uxtxtNombre.Text = uxcmbTiposDocumentos.Text
        End If
    End Sub


End Class
