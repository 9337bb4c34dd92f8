''' <summary>
''' Form for maintaining document types: a combo box bound to a DataTable lists them, a text box
''' holds the name being edited, and buttons add, rename or delete entries. Load wires the handlers
''' and calls Buscar, which fills the shared table and binds it. Nuevo and Modificar change that
''' table in memory and then have GestorEnlaces send the changes through the insert or update
''' procedure. Eliminar deletes in the database first and removes the local row only afterwards.
''' Picking an entry copies its name into the text box.
''' </summary>
Public Class DocumentosGestionTiposForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    ''' <summary>
    ''' Shared by every handler and bound to the combo box, so row edits show in the list without
    ''' rebinding; it is set only by Buscar.
    ''' </summary>
    Private myDataTable As DataTable


    Private Sub DocGestionTiposForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myToolTip As New System.Windows.Forms.ToolTip
        Recursos.Comun.ControlUX.CargaIconos(Me)
        myToolTip.SetToolTip(Me.uxButtonEliminar, "Eliminar")
        myToolTip.SetToolTip(Me.uxButtonModificar, "Modificar")
        myToolTip.SetToolTip(Me.uxButtonNuevo, "Nuevo")
        myToolTip.SetToolTip(Me.uxButtonSalir, "Salir")

        AddHandler uxButtonNuevo.Click, AddressOf Nuevo
        AddHandler uxButtonModificar.Click, AddressOf Modificar
        AddHandler uxButtonEliminar.Click, AddressOf Eliminar
        AddHandler uxComboBoxTiposDocumentos.KeyPress, AddressOf Recursos.Comun.Eventos.ComboEscribe
        AddHandler uxtxtNombre.Click, AddressOf Recursos.Comun.Eventos.SeleccionaTodoEnFoco

        ' Loads and binds the list before the user can act; Buscar ignores its arguments, so
        ' Nothing is passed.
        Buscar(Nothing, Nothing)
    End Sub

    Private Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parametros As New Recursos.Comun.Datos.GestorParametros

        myDataTable = Recursos.Comun.Datos.Select("up_fx_TiposDocumentos_Select", parametros)

        ' The member names are set before DataSource so that binding uses these columns from the
        ' start.
        uxComboBoxTiposDocumentos.DisplayMember = "nombretipodocumento"
        uxComboBoxTiposDocumentos.ValueMember = "idtipodocumento"
        uxComboBoxTiposDocumentos.DataSource = myDataTable

    End Sub

    Private Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iEnlaces As New Recursos.Comun.Datos.GestorEnlaces
        ' Only null or empty text is rejected; a name of spaces still passes.
        If String.IsNullOrEmpty(uxtxtNombre.Text) Then
            MsgBox("Por favor escriba un nombre.", MsgBoxStyle.Exclamation, "Guardar")
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim nuevaFila As DataRow = myDataTable.NewRow()
            ' The row joins the table with only the name filled; the id column stays empty here.
            myDataTable.Rows.Add(nuevaFila)
            With nuevaFila
                .Item("nombretipodocumento") = uxtxtNombre.Text
            End With

            iEnlaces.ProcedimientoInsert = "up_fx_TiposDocumentos_Insert"
            iEnlaces.Add("idtipodocumento", "@IdTipoDocumento", True)
            iEnlaces.Add("nombretipodocumento", "@Nombre")
            iEnlaces.DataSource = myDataTable
            iEnlaces.Actualiza()
            ' Selects the last item on the assumption that the new row is listed last; for
            ' example, with three existing types the new one is at index 3.
            If uxComboBoxTiposDocumentos.Items.Count > 0 Then
                uxComboBoxTiposDocumentos.SelectedIndex = uxComboBoxTiposDocumentos.Items.Count - 1
            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iEnlaces As New Recursos.Comun.Datos.GestorEnlaces
        ' The wait cursor is set before validation, so the empty-name branch must restore it
        ' itself.
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        If String.IsNullOrEmpty(uxtxtNombre.Text) Then
            Me.Cursor = Cursors.Default
            MsgBox("Por favor escriba un nombre.", MsgBoxStyle.Exclamation, "Guardar")
        Else
            ' Renames the row behind the combo box's current entry, so it depends on an item being
            ' selected.
            Dim DataRow As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxComboBoxTiposDocumentos)
            With DataRow
                .Item("nombretipodocumento") = uxtxtNombre.Text
            End With
            iEnlaces.ProcedimientoUpdate = "up_fx_TiposDocumentos_Update"
            iEnlaces.Add("idtipodocumento", "@IdTipoDocumento", True)
            iEnlaces.Add("nombretipodocumento", "@Nombre")
            iEnlaces.DataSource = myDataTable
            iEnlaces.Actualiza()
            Me.Cursor = Cursors.Default
        End If
    End Sub


    Private Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)
        If uxComboBoxTiposDocumentos.Items.Count = 0 Then
            MsgBox("No hay registros.", MsgBoxStyle.Exclamation, "Eliminación")
        Else

            Try
                If MsgBox("¿Confirma la eliminación del tipo de documento?", _
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Confirmación") = MsgBoxResult.Yes Then


                    Me.Cursor = Cursors.WaitCursor


                    ' The database delete runs first; if it throws, the catch leaves the local row
                    ' in place and the list still matches the stored data.
                    Recursos.Comun.Datos.Execute("up_fx_TiposDocumentos_Delete", "@IdTipoDocumento", CStr(uxComboBoxTiposDocumentos.SelectedValue))

                    Dim DataRow As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxComboBoxTiposDocumentos)
                    DataRow.Delete()
                    ' AcceptChanges drops the Deleted row from the table, so it leaves the list
                    ' and is not kept as a pending deletion.
                    myDataTable.AcceptChanges()

                    Me.Cursor = Cursors.Default

                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("No se ha podido eliminar el tipo de documento seleccionado.", MsgBoxStyle.Information, "Eliminación")
            End Try

        End If
    End Sub

    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxButtonSalir.Click
        Me.Close()
    End Sub

    Private Sub uxComboBoxTiposDocumentos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxComboBoxTiposDocumentos.SelectedIndexChanged
        ' Skips the copy when the list is empty, leaving the text box as it is.
        If uxComboBoxTiposDocumentos.Items.Count > 0 Then
            uxtxtNombre.Text = uxComboBoxTiposDocumentos.Text
        End If
    End Sub
End Class
