Imports System.Data.SqlClient
Imports System.Reflection
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports ZalviVio

Public Class ZalviVioTests

    ''' <summary>
    ''' The task search gathers the checked filters as the framework's search does, then the form
    ''' adds the current user as solicitant for user type 3 only.
    ''' </summary>
    <Fact>
    Public Sub BusquedaDeTareasEnviaLosFiltrosYElSolicitanteDelUsuarioTipo3()
        Declaraciones.GLOBAL_IdUsuario = 42
        Using formulario As New TareasForm
            Dim fechaCreacion = Miembro(Of FiltroDateDesdeHasta)(formulario, "uxfltFechaCreacion")
            fechaCreacion.Checked = True
            fechaCreacion.DateCheckedDesde = True
            fechaCreacion.ValorDesde = #1/1/2026#
            fechaCreacion.DateCheckedHasta = True
            fechaCreacion.ValorHasta = #1/31/2026#

            For Each tipoUsuario In {3, 2}
                Declaraciones.GLOBAL_IdTipoUsuario = tipoUsuario
                Dim parametros As New Datos.GestorParametros
                Dim cadenaFiltrado As String = String.Empty
                ControlUX.CogeInformacionFiltros(formulario.GroupBoxFiltros, parametros, cadenaFiltrado)
                formulario.CogeInformacionFiltros(parametros, cadenaFiltrado)

                Dim valores = CType(parametros, Dictionary(Of String, SqlParameter))
                Assert.Equal(CStr(#1/1/2026#), CStr(valores("@FechaDesde").Value))
                Assert.Equal(CStr(#1/31/2026#), CStr(valores("@FechaHasta").Value))
                Assert.Equal(CObj(#1/31/2026#), valores("@FechaHasta").Value)
                If tipoUsuario = 3 Then
                    Assert.Equal(42, CInt(valores("@IdSolicitante").Value))
                Else
                    Assert.False(valores.ContainsKey("@IdSolicitante"))
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A time entry of more than 8 hours (or of none) is refused before the day's total is
    ''' looked up, with the error shown on the hours control.
    ''' </summary>
    <Theory>
    <InlineData(9)>
    <InlineData(0)>
    Public Sub TiempoDeTareaRechazaHorasFueraDeLaJornada(horas As Integer)
        Using formulario As New TareasModiForm
            Dim validar = GetType(TareasModiForm).GetMethod("ValidarDatosTiempos", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim resultado = CBool(validar.Invoke(formulario, New Object() {CDec(horas), Date.Today}))

            Assert.False(resultado)
            Dim errores = Miembro(Of ErrorProvider)(formulario, "uxErrorProvider")
            Assert.NotEqual(String.Empty, errores.GetError(Miembro(Of Control)(formulario, "uxnudHorasTiempo")))
        End Using
    End Sub

End Class
