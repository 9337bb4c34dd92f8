''' <summary>
''' Gestión de las configuraciones de filtros guardadas de una pantalla de búsqueda (menú de
''' filtros de MenuGrid), sobre los procedimientos up_ConfiguracionFiltrosCabecera del diseñador.
''' </summary>
Public Class ConfiguracionFiltrosForm
    Inherits Comun.ControlUX.GalvaraFormBusqueda20

    ''' <summary>
    ''' Texto y nombre de la pantalla de búsqueda; se asignan antes de mostrar el formulario.
    ''' </summary>
    Public Property Formulario As String
    Public Property FormularioNombre As String
    ''' <summary>
    ''' Menú de la pantalla; guarda sus filtros actuales en cada configuración nueva.
    ''' </summary>
    Public Property MenuGridFormulario As MenuGrid

    Public Overrides Sub PreInicializacion()

    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

    End Sub

    Public Overrides Sub PostInicializacion()
        MyBase.PostInicializacion()

        ' The list stays tied to the calling screen.
        If Not String.IsNullOrEmpty(FormularioNombre) Then
            uxfltFormulario.Checked = True
            uxfltFormulario.Valor = FormularioNombre
            uxfltFormulario.Enabled = False

            Busqueda()
        End If
    End Sub

    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As Recursos.Comun.ControlUX.TipoAccionEstandarFormulario) As Comun.ControlUX.GalvaraFormModi20
        Dim myForm As New ConfiguracionFiltrosModiForm
        myForm.Formulario = Me.Formulario
        myForm.FormularioNombre = Me.FormularioNombre
        ' A new configuration stores the screen's current filters, as MenuGrid's "Nueva" does.
        If tipoAccion = Comun.ControlUX.TipoAccionEstandarFormulario.Nuevo AndAlso MenuGridFormulario IsNot Nothing Then
            AddHandler myForm.FormClosed, AddressOf ConfiguracionNueva_FormClosed
        End If
        Return myForm
    End Function

    Private Sub ConfiguracionNueva_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Try
            Dim myId As Integer = CType(sender, ConfiguracionFiltrosModiForm).Id
            If myId <> 0 Then
                MenuGridFormulario.GuardarConfiguracionFiltros(myId)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
    End Sub

    Public Overrides Function CargarDatos(id As Object) As Object
        Return Nothing
    End Function

    Public Overrides Sub DespuesCargarDatos()
    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(id As Integer)

    End Sub

End Class
