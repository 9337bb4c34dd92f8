''' <summary>
''' Edit form that loads one record by id, shows its name, date and author, and saves them back
''' through stored procedures. The load handler fills myDataTable with a select using ProcSelect,
''' NombreId and Id. The save handler wraps that same table, so loading must happen before saving.
''' After saving, it reads the id from the first row into Id, raises OnFinGuardado and closes the
''' form. Exceptions are logged, not rethrown.
''' </summary>
Public Class PlantillaModiForm
    Inherits Comun.ControlUX.GalvaraFormModi

#Region "Variables"

    ''' <summary>
    ''' Result of the load select, shared with the save handler; row 0 is the record being edited.
    ''' </summary>
    Private myDataTable As DataTable

#End Region

    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.Cursor = Cursors.AppStarting
            Me.SuspendLayout()

            'cargamos las imagenes de los botones
            Call Comun.ControlUX.CargaIconos(Me)

            ' When no row comes back, the controls keep their defaults and this empty table still
            ' goes to the save handler.
            myDataTable = Comun.Datos.Select(ProcSelect, NombreId, CStr(Id))

            'si el registro a modificar existe
            If myDataTable.Rows.Count > 0 Then

                ' lo tomamos en una variable
                With myDataTable.Rows(0)

                    Comun.ControlUX.PonerValor(.Item(Me.uxtxtNombre.NombreCampo), Me.uxtxtNombre)
                    Comun.ControlUX.PonerValor(.Item(Me.uxpckFecha.NombreCampo), Me.uxpckFecha)
                    ' The author finder gets both its stored value and its display text from the
                    ' row.
                    Comun.ControlUX.PonerValor(.Item(Me.uxfndAutor.NombreCampo), .Item(Me.uxfndAutor.NombreCampoMostrar), Me.uxfndAutor)

                End With

            End If

            'reanudamos al layout y restauramos el cursor
            Me.ResumeLayout()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Comun.ControlErrores.Log(ex, Me)

        End Try

    End Sub

    Private Sub uxbtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click

        ' Built over the loaded table, so saving works on the same first row that was shown.
        Dim myGestorEnlaces As New Comun.Datos.GestorEnlaces(myDataTable)

        Try

            Me.Cursor = Cursors.WaitCursor

            'confirmación del usuario
            If (MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes) Then
                Me.Cursor = Cursors.Default
                ' The wait cursor set above must be restored on every early exit.
                Exit Sub
            End If

            'validamos
            If (Not Me.Validacion) Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            With myGestorEnlaces
                .ProcedimientoInsert = ProcInsert
                .ProcedimientoUpdate = ProcUpdate
                .RellenarPrimerRegistro = True
                .Add(Me.NombreIdRegistro, Me.NombreId, True)
                .Add(uxtxtNombre.NombreCampo, Me.uxtxtNombre.NombreParametro).Valor = Me.uxtxtNombre.Valor
                .Add(uxfndAutor.NombreCampo, Me.uxfndAutor.NombreParametro).Valor = Me.uxfndAutor.Valor
                .Add(uxpckFecha.NombreCampo, Me.uxpckFecha.NombreParametro).Valor = Me.uxpckFecha.Valor
                ' Row 0 of myDataTable is read right after this call to hand the saved id back to
                ' the parent.
                .Actualiza()
            End With

            'actualizamos el valor del id para el padre
            Me.Id = CInt(myDataTable.Rows(0).Item(NombreIdRegistro))

            'ejecutamos el manejador del evento
            Call Me.OnFinGuardado()

            'cerramos el formulario
            Me.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when the name is empty or a check throws; the error provider marks the
    ''' name box.
    ''' </summary>
    Private Function Validacion() As Boolean
        
        Try

            'estado inicial
            Validacion = True

            If (String.IsNullOrEmpty(uxtxtNombre.Valor)) Then
                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                Validacion = False
                Exit Function
            End If
            ' Clears any mark left by an earlier failed check.
            uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            
        Catch ex As Exception
            Validacion = False
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Function

End Class
