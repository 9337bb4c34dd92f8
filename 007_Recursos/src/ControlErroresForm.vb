' A search form built on GalvaraFormBusqueda20 that takes the new, view, modify and delete buttons
' off the toolbar and lets the grid show query results with columns generated from the data.
' PreInicializacion sets up the layout and grid, and EstablecerManejadoresAcciones attaches
' handlers after the base class does its own. The filter, load and delete overrides add no
' behaviour of their own.
Imports Recursos.Comun.ControlUX

Public Class ControlErroresForm
    Inherits Comun.ControlUX.GalvaraFormBusqueda20

    Public Overrides Sub PreInicializacion()
        ' The filter box widens with the form but keeps its height, while the grid, anchored on
        ' all four sides, stretches both ways.
        uxgbxFiltros.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        uxgrd.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonNuevo)
        EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonVer)
        EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonModificar)
        EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonEliminar)
        ' With the query thread's column formatting off, AutoGenerateColumns lets the grid build
        ' its columns from whatever the query returns.
        MyBase.myThreadConsulta.FormatearColumnas = False
        uxgrd.AutoGenerateColumns = True
    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' Each button's Tag holds its action as an EventHandler, including the four buttons
        ' already taken off the bar.
        Me.uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        Me.uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        Me.uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        Me.uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        Me.uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)

        Me.uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        Me.uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20
        Dim form As New GalvaraFormModi20
        Return form
    End Function

    ''' <summary>
    ''' Adds no parameters and leaves the filter string as passed in.
    ''' </summary>
    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)

    End Sub

    Public Overrides Function CargarDatos(ByVal id As Object) As Object
        Return Nothing
    End Function

    Public Overrides Sub DespuesCargarDatos()

    End Sub

    ''' <summary>
    ''' Always returns True, so this check never blocks a deletion.
    ''' </summary>
    Public Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)

    End Sub
End Class
