Imports Recursos.Declaraciones
Imports Recursos.Comun
Imports Recursos.Comun.Funciones
Imports Recursos.Comun.Extensiones
Imports Recursos.Comun.Windows.Forms
Imports Recursos.Comun.ControlUX

Public Class AgrupadosForm

    Public Property DataTableGeneral As DataTable
    Public Property DataGridGeneral As DataGridView

    Public Property NombreFormularioProcedencia As String
    Public Property IconoFormularioProcedencia As String

#Region "Inicializacion"

    Public Overrides Sub PreInicializacion()

    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' Each button's handler is stored in its Tag rather than wired to Click here.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Sub PostInicializacion()
        ' Only when opened from another form: the form filter is forced to that form's name and
        ' disabled so the user cannot widen it, then the search runs at once.
        If Not String.IsNullOrEmpty(NombreFormularioProcedencia) Then
            uxfltFormulario.Checked = True
            uxfltFormulario.Valor = NombreFormularioProcedencia
            uxfltFormulario.Enabled = False
            Busqueda()
        End If
    End Sub
#End Region

#Region "Metodos Implementados de GalvaraFormBusqueda, o sobrecargables"
    'se invoca cuando hay que coger el formulario con detalle.
    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20
        Dim frm As New AgrupadosNuevoModiForm
        frm.DataTableGeneral = Me.DataTableGeneral
        frm.DataGridGeneral = Me.DataGridGeneral
        ' The caller's form name and icon go to the detail editor as well, so it works within the
        ' same locked context.
        frm.NombreFormularioProcedencia = Me.NombreFormularioProcedencia
        frm.IconoFormularioProcedencia = Me.IconoFormularioProcedencia

        ' The detail editor opens as an MDI child of the main application form, unless it opens modally.
        If Not bAbrirFormulariosModificacionComoModales Then frm.MdiParent = GLOBAL_FormularioPrincipalInstancia

        Return frm
    End Function


    'devuelve parametros de busqueda
    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)

    End Sub

    'sobrecargable. si se necesita hacer cosas, antes de mostrar el resultado de la carga de datos
    Public Overrides Function CargarDatos(ByVal id As Object) As Object
        Return Nothing
    End Function

    'sobrecargable, si se necesita hacer cosas despues de cargar datos ...
    Public Overrides Sub DespuesCargarDatos()

    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        ' Always True, so no extra check runs before a delete.
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)

    End Sub

#End Region

End Class
