' Lists, creates, views, edits and deletes the observations attached to one owner, identified by
' IdTipoPropietario and IdPropietario, which the caller sets before the form loads. Load fetches
' the rows through a stored procedure and shows each one as a ControlObservacion in a flow panel.
' Selecting a card and using the toolbar, or double-clicking it, switches to a single text editor.
' CambiarVisibilidadEdicion swaps between the list and the editor and records the text shown when
' the editor opens, which the closing handler compares against. The mode flags set before that
' switch decide whether Guardar inserts, updates or is disabled, and after inserts and deletes
' CambiarIcono pushes the new count to InformacionObservaciones, the NumeroObservacionesCambiado
' event and an optional grid row.
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlErrores
Imports Recursos.Observaciones
Imports Recursos.Comun.ControlUX

Public Class ObservacionesForm
    ''' <summary>
    ''' When true the editor text is unlocked and Guardar is enabled; Ver and double-clicking
    ''' another user's observation set it to false.
    ''' </summary>
    Dim bPermitirEdicion As Boolean
    ''' <summary>
    ''' Observation whose text Guardar updates when bModificar is true; set by Modificar and by
    ''' double-clicking one of the current user's observations.
    ''' </summary>
    Dim myControlObservacionModificar As ControlObservacion
    ''' <summary>
    ''' Chooses the Guardar branch: False inserts a new observation, True updates
    ''' myControlObservacionModificar.
    ''' </summary>
    Dim bModificar As Boolean
    ''' <summary>
    ''' Editor text at the moment the editor was opened; FormClosing offers to save only when the
    ''' current text differs from it.
    ''' </summary>
    Dim sTextoInicial As String

    ''' <summary>
    ''' Raised after the list is loaded, after an insert and after a delete, so a listener can read
    ''' the new count.
    ''' </summary>
    Public Event NumeroObservacionesCambiado()

    Public Property IdTipoPropietario() As Integer

    Public Property IdPropietario() As Integer

#Region "Propiedades"
    Public Property NuevaObservacion() As Boolean
    Public Property DataGridViewRowActual() As DataGridViewRow
    Public Property InformacionObservaciones() As InformacionObservaciones

#End Region

    ''' <summary>
    ''' Equals the number of observations shown, since loading, inserting and deleting each add or
    ''' remove exactly one panel control per observation.
    ''' </summary>
    ReadOnly Property NumeroObservaciones() As Integer
        Get
            Return uxflpContenedor.Controls.Count
        End Get
    End Property

    Private Sub ObservacionesForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CargarIconosBarra()

            'Si es una nueva observación, permitimos editar
            If NuevaObservacion Then
                ' A new observation opens straight in the editor in insert mode; otherwise the
                ' form starts on the list with the editor hidden.
                bModificar = False
                bPermitirEdicion = True
                CambiarVisibilidadEdicion(True)
            Else
                CambiarVisibilidadEdicion(False)
            End If

            'Cargamos las observaciones en los pictobox
            Dim myGestor As New Comun.Datos.GestorParametros
            Dim dt As DataTable

            myGestor.Add("@IdTipoPropietario", Me.IdTipoPropietario)
            myGestor.Add("@IdPropietario", Me.IdPropietario)
            dt = Comun.Datos.Select("up_Observaciones_Select_ConArchivo", myGestor)

            For Each Row As DataRow In dt.Rows
                Dim imgObservacion As Image
                ' A row without a file shows the Check resource image; otherwise the stored bytes
                ' are decoded as an image.
                If Comun.Datos.IsNullOrNothing(Row("Archivo")) Then
                    imgObservacion = My.Resources.Check
                Else
                    Dim arrayBytes() As Byte = CType(Row("Archivo"), Global.System.Byte())
                    Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(arrayBytes)
                    ' The stream is left open because Image.FromStream needs it to stay open for
                    ' as long as the image is used.
                    imgObservacion = Image.FromStream(ms)
                End If

                Dim ControlNuevo As New ControlObservacion(Row("IdIdentidad"), Row("Usuario"), Row("Fecha"), Row("Descripcion"), Row("IdTipoPropietario"), Row("IdPropietario"), imgObservacion, Row("IdObservacion"))
                ' Double-clicking a card opens it in the editor through MostrarObservacion.
                AddHandler ControlNuevo.DobleClick, AddressOf MostrarObservacion

                Me.uxflpContenedor.Controls.Add(ControlNuevo)
            Next

            'Update del número de observaciones
            If Not Comun.Datos.IsNullOrNothing(InformacionObservaciones) Then
                ' The count is written after all rows are added so it reflects the full list; the
                ' event is raised even when no InformacionObservaciones was supplied.
                InformacionObservaciones.NumeroObservaciones = uxflpContenedor.Controls.Count
            End If
            RaiseEvent NumeroObservacionesCambiado()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Public Sub uxToolStripButtonNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonNuevo.Click
        Try
            ' Clearing the text before calling CambiarVisibilidadEdicion makes the recorded
            ' initial text empty, so closing prompts to save once anything is typed.
            bPermitirEdicion = True
            bModificar = False
            Me.uxtxtTexto.Valor = String.Empty
            Me.uxtxtTexto.Bloqueado = Not bPermitirEdicion

            CambiarVisibilidadEdicion(True)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonBorrar.Click
        Dim MyGestor As New Comun.Datos.GestorParametros
        Try

            ' Both flags are always set together, so either one alone tells whether a selected
            ' observation was found.
            Dim bRegistroSeleccionado, bRegistroBloqueo As Boolean
            bRegistroSeleccionado = False
            bRegistroBloqueo = False
            ' Only the first selected observation is handled; the loop exits right after it, so it
            ' never continues over the collection after Remove has changed it.
            For Each myControl As ControlObservacion In uxflpContenedor.Controls
                If myControl.Seleccionado Then
                    bRegistroSeleccionado = True
                    bRegistroBloqueo = True

                    'Si no es el usuario que ha generado la observación se sale
                    If myControl.IdIdentidad <> GLOBAL_IdIdentidad Then
                        MsgBox("Solo se pueden eliminar las observaciones generadas por el usuario actual.", MsgBoxStyle.Information, "Eliminar")
                        Return
                    End If

                    'Se pide confirmar la eliminación
                    If MsgBox("¿Confirma la eliminación de la observación?", vbYesNo + vbQuestion, "Confirmación") = MsgBoxResult.Yes Then
                        ' MyGestor is created per click and this line runs at most once per click,
                        ' so it holds only this one parameter.
                        MyGestor.Add("@IdObservacion", myControl.IdObservacion)
                        Comun.Datos.Execute("up_Observaciones_Delete", MyGestor)

                        ' Removing the card and then calling CambiarIcono lowers the count, for
                        ' example from 3 to 2, and refreshes the grid row; answering No leaves
                        ' everything unchanged.
                        Me.uxflpContenedor.Controls.Remove(myControl)
                        CambiarIcono()
                    End If

                    Exit For
                End If
            Next
            If bRegistroSeleccionado = True Or bRegistroBloqueo = True Then
                'Nada
            Else
                MsgBox("Seleccione un registro.", vbOKOnly + MsgBoxStyle.Information, "Eliminar")
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonVolver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonVolver.Click
        Try
            bModificar = False
            ' Leaving the editor clears its text and the recorded initial text, so closing
            ' afterwards does not prompt to save.
            CambiarVisibilidadEdicion(False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonGuardar.Click
        Dim MyGestor = New Comun.Datos.GestorParametros

        Try
            'Comprobamos que se haya introducido alguna observación
            If uxtxtTexto.Valor = String.Empty Then
                MsgBox("La observación debe contener algún texto", MsgBoxStyle.Information, "Guardar")
                Exit Sub
            End If

            MyGestor.Add("@Descripcion", Me.uxtxtTexto.Valor)

            MyGestor.Add("@IdTipoPropietario", IdTipoPropietario)
            MyGestor.Add("@IdPropietario", IdPropietario)
            ' The author is always the current user; the same parameters serve both insert and
            ' update.
            MyGestor.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)

            If bModificar = False Then
                'Nueva observación
                MyGestor.Add("@Fecha", System.DateTime.Now)
                ' The key goes in as 0 and is read back from this parameter after the insert,
                ' giving the identifier of the new record.
                MyGestor.Add("@IdObservacion", 0, ParameterDirection.InputOutput)
                Comun.Datos.Execute("up_Observaciones_Insert", MyGestor)

                ' Re-reading the inserted row by its new key fills the card with stored values
                ' such as Usuario, which the form never sent; Rows(0) expects the procedure to
                ' return that row.
                Dim Row As DataRow = Comun.Datos.Select("up_Observaciones_Select_ConArchivo", "@IdObservacion", MyGestor("@IdObservacion").Value).Rows(0)
                Dim imgObservacion As Image
                If Comun.Datos.IsNullOrNothing(Row("Archivo")) Then
                    imgObservacion = My.Resources.Check
                Else
                    Dim arrayBytes() As Byte = CType(Row("Archivo"), Global.System.Byte())
                    Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(arrayBytes)
                    imgObservacion = Image.FromStream(ms)
                End If

                ' Hiding the editor also clears its text, so the closing prompt is not raised for
                ' text already saved.
                CambiarVisibilidadEdicion(False)

                'Lo incluímos en el último lugar
                Dim ControlNuevo As New ControlObservacion(Row("IdIdentidad"), Row("Usuario"), Row("Fecha"), Row("Descripcion"), Row("IdTipoPropietario"), Row("IdPropietario"), imgObservacion, Row("IdObservacion"))
                AddHandler ControlNuevo.DobleClick, AddressOf MostrarObservacion

                Me.uxflpContenedor.Controls.Add(ControlNuevo)

                ' True forces the observation icon on the grid row; the count is already at least
                ' one after the add.
                CambiarIcono(True)
            Else
                'Modificación
                MyGestor.Add("@Fecha", myControlObservacionModificar.Fecha)
                MyGestor.Add("@IdObservacion", myControlObservacionModificar.IdObservacion)
                Comun.Datos.Execute("up_Observaciones_Update", MyGestor)

                ' Only the card's text is refreshed; the count does not change, so CambiarIcono is
                ' not called here.
                myControlObservacionModificar.Descripcion = uxtxtTexto.Valor

                CambiarVisibilidadEdicion(False)

            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonVer.Click
        Dim bRegistroSeleccionado, bRegistroBloqueo As Boolean
        bRegistroSeleccionado = False
        bRegistroBloqueo = False
        Try
            ' Viewing opens the first selected observation read-only, whoever its author is, with
            ' Guardar disabled.
            For Each myControl As ControlObservacion In uxflpContenedor.Controls
                If myControl.Seleccionado Then
                    bRegistroSeleccionado = True
                    bRegistroBloqueo = True
                    bPermitirEdicion = False
                    bModificar = False
                    ' The text is set before CambiarVisibilidadEdicion so that it becomes the
                    ' recorded initial text and closing does not prompt for an unchanged view.
                    Me.uxtxtTexto.Valor = myControl.Descripcion
                    Me.uxtxtTexto.Bloqueado = Not bPermitirEdicion

                    Exit For
                End If
            Next
            If bRegistroSeleccionado = True Or bRegistroBloqueo = True Then
                CambiarVisibilidadEdicion(True)
            Else
                MsgBox("Seleccione un registro.", vbOKOnly + MsgBoxStyle.Information, "Ver")
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripButtonModificar.Click
        Dim bRegistroSeleccionado, bRegistroBloqueo As Boolean
        bRegistroSeleccionado = False
        bRegistroBloqueo = False
        Try
            For Each myControl As ControlObservacion In uxflpContenedor.Controls

                If myControl.Seleccionado Then
                    bRegistroSeleccionado = True
                    bRegistroBloqueo = True
                    'Si no es el usuario que ha generado la observación se sale
                    If myControl.IdIdentidad <> GLOBAL_IdIdentidad Then
                        MsgBox("Solo se pueden modificar las observaciones generadas por el usuario actual.", MsgBoxStyle.Information, "Observaciones")
                        Return
                    End If

                    bPermitirEdicion = True
                    bModificar = True

                    Me.uxtxtTexto.Valor = myControl.Descripcion
                    Me.uxtxtTexto.Bloqueado = Not bPermitirEdicion

                    ' Keeps the card so Guardar can update both the database row and the card's
                    ' Descripcion.
                    myControlObservacionModificar = myControl
                    Exit For
                End If
            Next
            If bRegistroSeleccionado = True Or bRegistroBloqueo = True Then
                CambiarVisibilidadEdicion(True)
            Else
                MsgBox("Seleccione un registro.", vbOKOnly + MsgBoxStyle.Information, "Modificar")
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub CambiarVisibilidadEdicion(ByVal Edicion As Boolean)
        Try
            uxtxtTexto.Visible = Edicion
            ' Guardar is shown in the editor but enabled only by bPermitirEdicion, so a read-only
            ' view shows it disabled.
            uxToolStripButtonGuardar.Enabled = bPermitirEdicion
            uxToolStripButtonGuardar.Visible = Edicion
            uxToolStripButtonVolver.Visible = Edicion
            uxToolStripButtonNuevo.Visible = Not Edicion
            uxToolStripButtonVer.Visible = Not Edicion
            uxToolStripButtonModificar.Visible = Not Edicion
            uxToolStripButtonBorrar.Visible = Not Edicion
            uxflpContenedor.Visible = Not Edicion

            ' Entering the editor records the text already placed in it; leaving clears both, so
            ' the next edit starts empty.
            If Edicion Then
                sTextoInicial = uxtxtTexto.Valor
            Else
                sTextoInicial = String.Empty
                Me.uxtxtTexto.Valor = String.Empty
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub CargarIconosBarra()
        Try
            For Each item In uxToolStripHerramientas.Items
                ' Only ToolStripButton items get an image, looked up in GLOBAL_ResourceManager by
                ' the button's text; a failed lookup is ignored so the remaining buttons still get
                ' theirs.
                Select Case TypeName(item)
                    Case "ToolStripButton"
                        Try
                            Dim itemButton As Windows.Forms.ToolStripButton
                            itemButton = item
                            itemButton.Image = GLOBAL_ResourceManager.GetObject(IsNullOrNothing(itemButton.Text, String.Empty))
                        Catch
                        End Try

                End Select
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub CambiarIcono(Optional ByVal GuardadoAlCerrar As Boolean = False)
        Try
            'Update del número de observaciones
            If Not Comun.Datos.IsNullOrNothing(InformacionObservaciones) Then
                ' The shared count and the event are updated before the grid row, so listeners and
                ' the row see the same value.
                InformacionObservaciones.NumeroObservaciones = uxflpContenedor.Controls.Count
            End If

            RaiseEvent NumeroObservacionesCambiado()

            'Actualizamos los iconos
            If Not Comun.Datos.IsNullOrNothing(DataGridViewRowActual) Then
                'Número de observaciones
                DataGridViewRowActual.Cells("uxColumnNumeroObservaciones").Value = Me.uxflpContenedor.Controls.Count

                'Actualizamos el icono
                If Me.uxflpContenedor.Controls.Count <> 0 OrElse GuardadoAlCerrar = True Then
                    ' After the count cell is written, the icon is chosen: deleting the only
                    ' observation leaves 0 with GuardadoAlCerrar False, giving Folio16, while any
                    ' non-zero count gives Convocatoria16; nothing changes on the grid when
                    ' DataGridViewRowActual is Nothing.
                    DataGridViewRowActual.Cells("uxColumnIconoObservacion").Value = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("Convocatoria16", String.Empty)), Bitmap)
                Else
                    DataGridViewRowActual.Cells("uxColumnIconoObservacion").Value = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("Folio16", String.Empty)), Bitmap)
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub ObservacionesForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The text is compared with the value recorded when the editor opened; after Guardar
            ' or Volver both are empty, so no prompt appears.
            If Me.uxtxtTexto.Valor <> sTextoInicial Then
                If MsgBox("¿Desea guardar los datos?", vbYesNo + vbInformation, "Guardar") = vbYes Then
                    ' Guardar is called directly without a sender, and closing continues whatever
                    ' the answer or the outcome of the save.
                    uxToolStripButtonGuardar_Click(Nothing, Nothing)
                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub MostrarObservacion(ByVal sender As Object, ByVal e As EventArgs)
        Try
            'Dejamos modificar si es el propio usuario el que lo ha generado
            If CType(sender, ControlObservacion).IdIdentidad = GLOBAL_IdIdentidad Then
                bPermitirEdicion = True
                bModificar = True
                Me.uxtxtTexto.Valor = CType(sender, ControlObservacion).Descripcion
                Me.uxtxtTexto.Bloqueado = Not bPermitirEdicion

                myControlObservacionModificar = CType(sender, ControlObservacion)
            Else
                bPermitirEdicion = False
                bModificar = False
                Me.uxtxtTexto.Valor = CType(sender, ControlObservacion).Descripcion
                Me.uxtxtTexto.Bloqueado = Not bPermitirEdicion
            End If

            CambiarVisibilidadEdicion(True)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
