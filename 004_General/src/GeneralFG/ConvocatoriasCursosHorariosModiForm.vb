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
