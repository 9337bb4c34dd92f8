' Lets the user keep a list of text observations attached to one owner, identified by
' IdTipoPropietario and IdPropietario, which must be set before loading. CargarDatos fetches the
' rows into myDataTable through ProcSelect, and CargarControles shows that same table in the grid.
' Selecting a grid row copies its text into the edit box. The add, modify and delete buttons
' change only the in-memory table, and GuardarOtrosDatos later sends those pending changes to the
' insert, update and delete procedures. Modify and delete are refused for rows whose IdIdentidad
' differs from the current user's.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

Public Class ObservacionesModiForm
    Inherits GalvaraFormModi20

#Region "Atributos"

    ''' <summary>
    ''' Stays True until PostInicializacion, so selection changes raised while the grid is being
    ''' filled do not copy text into the edit box.
    ''' </summary>
    Private bCargando As Boolean = True
    ''' <summary>
    ''' Index of the row whose text was last copied. A value of -1 means none, so the next selection
    ''' change copies text even if it lands on the same index again.
    ''' </summary>
    Private iFilaSeleccionada As Integer

#End Region

#Region "Propiedades"
    Private _IdTipoPropietario As Integer
    Public Property IdTipoPropietario() As Integer
        Get
            Return _IdTipoPropietario
        End Get
        Set(ByVal value As Integer)
            _IdTipoPropietario = value
        End Set
    End Property
    Private _IdPropietario As Integer
    Public Property IdPropietario() As Integer
        Get
            Return _IdPropietario
        End Get
        Set(ByVal value As Integer)
            _IdPropietario = value
        End Set
    End Property
#End Region

#Region "Métodos Generador (Protegidos)"

    ''' <summary>
    ''' Both owner properties must already be set because they filter the select procedure. The
    ''' result is kept in myDataTable, which every other method in the form edits and saves.
    ''' </summary>
    Public Overrides Function CargarDatos() As DataTable
        Dim parametros As New Datos.GestorParametros
        parametros.Add("@IdTipoPropietario", Me.IdTipoPropietario)
        parametros.Add("@IdPropietario", Me.IdPropietario)
        myDataTable = Datos.Select(Me.ProcSelect, parametros)
        Return myDataTable
    End Function
    ''' <summary>
    ''' Relies on CargarDatos having filled myDataTable. The grid shows that table, so the row edits
    ''' made by the buttons appear in it.
    ''' </summary>
    Public Overrides Sub CargarControles()
        CargaGrid(myDataTable, Me.uxgrd)
    End Sub
    Public Overrides Sub PostInicializacion()
        bCargando = False
        iFilaSeleccionada = -1
    End Sub

#End Region

#Region "Eventos Controles"
    Private Sub uxgrd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrd.SelectionChanged
        Try
            ' Skips the copy while loading, when there is no current row, or when the current row
            ' is the one already copied. For example, a refresh that keeps row 2 selected leaves
            ' the edit box untouched.
            If Not bCargando AndAlso Not Me.uxgrd.CurrentRow Is Nothing AndAlso Me.uxgrd.CurrentRow.Index <> iFilaSeleccionada Then
                iFilaSeleccionada = Me.uxgrd.CurrentRow.Index
                Dim dr As DataRow = CogeRegistroActual(Me.uxgrd)
                PonerValor(dr.Item("Descripcion"), Me.uxtxtObservacion)
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
    Private Sub uxbtnAñadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAñadir.Click
        Try
            ' Empty text is rejected. The new row gets today's date and the current user's
            ' identity and name, and the box is cleared after adding.
            If Me.uxtxtObservacion.Valor = String.Empty Then
                MsgBox("La observación debe contener algún texto", MsgBoxStyle.Information, "Añadir")
            Else
                Dim dr As DataRow = myDataTable.NewRow
                dr(Me.uxColumnDescripcion.DataPropertyName) = Me.uxtxtObservacion.Valor
                dr(Me.uxColumnFecha.DataPropertyName) = Date.Today
                dr(Me.uxColumnIdIdentidad.DataPropertyName) = GLOBAL_IdIdentidad
                dr(Me.uxColumnUsuario.DataPropertyName) = GLOBAL_UsuarioNombre
                myDataTable.Rows.Add(dr)
                Me.uxtxtObservacion.Valor = String.Empty
                iFilaSeleccionada = -1
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
    Private Sub uxbtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnModificar.Click
        Try
            Dim dr As DataRow = CogeRegistroActual(Me.uxgrd)
            If dr Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificar")
            ElseIf CInt(dr.Item(Me.uxColumnIdIdentidad.DataPropertyName)) <> GLOBAL_IdIdentidad Then
                MsgBox("Solo se pueden modificar las observaciones generadas por el usuario actual.", MsgBoxStyle.Information, "Modificar")
            ElseIf Me.uxtxtObservacion.Valor = String.Empty Then
                MsgBox("La observación debe contener algún texto.", MsgBoxStyle.Information, "Modificar")
            Else
                ' Overwriting the fields marks an already loaded row as modified, so the update
                ' procedure receives it on save. The date is reset to today.
                dr(Me.uxColumnDescripcion.DataPropertyName) = Me.uxtxtObservacion.Valor
                dr(Me.uxColumnFecha.DataPropertyName) = Date.Today
                dr(Me.uxColumnIdIdentidad.DataPropertyName) = GLOBAL_IdIdentidad
                dr(Me.uxColumnUsuario.DataPropertyName) = GLOBAL_UsuarioNombre

                Me.uxtxtObservacion.Valor = String.Empty
                iFilaSeleccionada = -1
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
    Private Sub uxbtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEliminar.Click
        Try
            Dim dr As DataRow = CogeRegistroActual(Me.uxgrd)
            If dr Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Eliminar")
            ElseIf CInt(dr.Item(Me.uxColumnIdIdentidad.DataPropertyName)) <> GLOBAL_IdIdentidad Then
                MsgBox("Solo se pueden eliminar las observaciones generadas por el usuario actual.", MsgBoxStyle.Information, "Eliminar")
            ElseIf MsgBox("¿Confirma la eliminación de la línea seleccionada?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmación") = MsgBoxResult.Yes Then
                EliminarRegistro(Me.uxgrd)
                Me.uxtxtObservacion.Valor = String.Empty
                iFilaSeleccionada = -1
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Métodos Abstractos"

    ''' <summary>
    ''' Always accepts, because the checks on text and ownership are made when each button is
    ''' pressed.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            Return True
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empty, because saving for this form goes through GuardarOtrosDatos instead.
    ''' </summary>
    Public Overloads Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
    End Sub

    ''' <summary>
    ''' Pushes the rows added, changed or deleted since loading in one pass. The owner and the
    ''' current user are passed as extra parameters rather than mapped from table columns.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        Dim enlaces As New Datos.GestorEnlaces
        Try
            With enlaces
                .DataSource = myDataTable
                .ProcedimientoDelete = Me.ProcDelete
                .ProcedimientoInsert = Me.ProcInsert
                .ProcedimientoUpdate = Me.ProcUpdate

                ' Only IdObservacion, Descripcion and Fecha are mapped from columns, so the
                ' user-name column shown in the grid is not sent.
                .Add("IdObservacion", "@IdObservacion", True)
                .Add("Descripcion", "@Descripcion")
                .Add("Fecha", "@Fecha")
                .ParametrosExtra.Add("@IdTipoPropietario", Me.IdTipoPropietario)
                .ParametrosExtra.Add("@IdPropietario", Me.IdPropietario)
                .ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                .Actualiza()
            End With
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
