Namespace Global.GeneralFG

    ''' <summary>
    ''' The timetable of one call (Id is its IdConvocatoria): rows added, changed or deleted in the
    ''' grid are saved with the form.
    ''' </summary>
    Public Class ConvocatoriasCursosHorariosModiForm

        Private myDataTableHorarios As DataTable

        Public Overrides Sub PostInicializacion()
            uxtxtNombre.Bloqueado = True
            myDataTableHorarios = Recursos.Comun.Datos.Select("up_fx_ConvocatoriasCursosHorarios_Select", "@IdConvocatoria", Id)
            Recursos.Comun.ControlUX.CargaGrid(myDataTableHorarios, uxgrdHorarios)
        End Sub

        Public Overrides Sub GuardarOtrosDatos()
            uxgrdHorarios.EndEdit()
            BindingContext(myDataTableHorarios).EndCurrentEdit()
            ' Mono's grid adds an empty row of its own whenever its new row becomes the current one, even
            ' while this saves: it lets go of the table first, and the empty rows are dropped.
            uxgrdHorarios.DataSource = Nothing
            For Each fila As DataRow In myDataTableHorarios.Select("Dias IS NULL AND HoraInicio IS NULL AND HoraFin IS NULL", "", DataViewRowState.Added)
                fila.Delete()
            Next
            With New Recursos.Comun.Datos.GestorEnlaces
                .DataSource = myDataTableHorarios
                .Add("IdConvocatoriaCursoHorario", "@IdConvocatoriaCursoHorario", True)
                .Add("Dias", "@Dias")
                .Add("HoraInicio", "@HoraInicio")
                .Add("HoraFin", "@HoraFin")
                .ParametrosExtra.Add("@IdConvocatoria", Id)
                .ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
                .ProcedimientoInsert = "up_fx_ConvocatoriasCursosHorarios_Insert"
                .ProcedimientoUpdate = "up_fx_ConvocatoriasCursosHorarios_Update"
                .ProcedimientoDelete = "up_fx_ConvocatoriasCursosHorarios_Delete"
                .Actualiza()
            End With
        End Sub

    End Class

End Namespace
