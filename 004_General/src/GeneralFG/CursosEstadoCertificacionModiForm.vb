Namespace Global.GeneralFG

    ''' <summary>
    ''' The certification state of one course (Id is the course's IdCurso).
    ''' </summary>
    Public Class CursosEstadoCertificacionModiForm

        Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)
            enlaces.ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
        End Sub

    End Class

End Namespace
