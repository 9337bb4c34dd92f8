Namespace Global.GeneralFG

    ''' <summary>
    ''' The planning of an owner (an action, ...): opened with the planning's Id to modify it, or
    ''' with IdPropietario and IdTipoPropietario to add the owner's planning.
    ''' </summary>
    Public Class PlanificacionesConvocatoriasCursosModiForm

        Public Property IdPropietario As Integer

        Public Property IdTipoPropietario As Integer

        Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)
            enlaces.ParametrosExtra.Add("@IdPropietario", IdPropietario)
            enlaces.ParametrosExtra.Add("@IdTipoPropietario", IdTipoPropietario)
            enlaces.ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
        End Sub

    End Class

End Namespace
