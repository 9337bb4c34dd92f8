' Lists the grid configuration rows that belong to one form, taken from the shared table
' GLOBAL_ConfiguracionGrids, and lets the user modify or delete them. PostInicializacion filters
' the shared table's default view by Formulario and copies the result into myDataTable, which
' fills uxgrd and which CargarDatos later filters by id. Edits go through a
' ConfiguracionAparienciasModiForm that receives this form's Formulario, NombreGrid and
' MostrarOpcionesBusqueda. When that form raises FinGuardado, the list is rebuilt the same way.
' Formulario must be set before initialization because the filter is built from it.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores

Public Class ConfiguracionAparienciasForm

    Private WithEvents myConfiguracionAparienciasModiForm As ConfiguracionAparienciasModiForm

    Public Property Formulario As String
    Public Property NombreGrid As String
    Public Property MostrarOpcionesBusqueda As Boolean

#Region " Eventos "

    Public Overrides Sub PreInicializacion()

        ' Removes the new, view, search and filter buttons from the toolbars.
        EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonNuevo)
        EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonVer)
        EliminaBotonBarra(uxToolStripDatos, uxToolStripButtonBuscar)
        EliminaBotonBarra(uxToolStripDatos, uxToolStripButtonFiltrar)

    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' Each button's Tag stores the handler for its action.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

    End Sub

    Public Overrides Sub PostInicializacion()

        Try
            ' ToTable copies the filtered rows into a new table, so the later filtering of
            ' myDataTable leaves the shared view alone.
            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "Formulario='" & Formulario & "'"
            Me.myDataTable = GLOBAL_ConfiguracionGrids.DefaultView.ToTable
            CargaGrid(myDataTable, uxgrd)
            ' Clears the shared filter so other code using the view again sees every row.
            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = ""
            MyBase.PostInicializacion()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region 'Eventos

#Region " Acciones Formulario "

    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20

        ' Builds a new modify form on every call, whatever tipoAccion is. Storing it in the
        ' WithEvents field means only the most recently created form's FinGuardado reaches this
        ' class.
        myConfiguracionAparienciasModiForm = New ConfiguracionAparienciasModiForm
        myConfiguracionAparienciasModiForm.Formulario = Formulario
        myConfiguracionAparienciasModiForm.NombreGrid = NombreGrid
        myConfiguracionAparienciasModiForm.MostrarOpcionesBusqueda = Me.MostrarOpcionesBusqueda
        Return myConfiguracionAparienciasModiForm

    End Function

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)

    End Sub

    Public Overrides Function CargarDatos(ByVal id As Object) As Object

        ' For example, an id of 7 gives the filter "IdConfiguracionGrid=7". The matching rows are
        ' copied out and the filter is cleared before returning.
        myDataTable.DefaultView.RowFilter = "IdConfiguracionGrid=" & id.ToString
        Dim dt As DataTable = myDataTable.DefaultView.ToTable
        myDataTable.DefaultView.RowFilter = ""
        Return dt

    End Function

    Public Overrides Sub DespuesCargarDatos()

    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        ' Deletion is always allowed, with no prior check.
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)
        Dim parametros As Datos.GestorParametros = New Datos.GestorParametros

        Try
            parametros.Add(NombreId, id)
            ' Deletes the row through ProcDelete, then drops the matching rows from both shared
            ' tables so they agree with the database without a reload.
            Datos.Execute(ProcDelete, parametros)
            Datos.EliminaRegistrosDataTable(GLOBAL_ConfiguracionGrids, "IdConfiguracionGrid", id.ToString, Datos.RegExp.TipoComparacion.IgualA)
            Datos.EliminaRegistrosDataTable(GLOBAL_ConfiguracionFormulario, "IdConfiguracionGrid", id.ToString, Datos.RegExp.TipoComparacion.IgualA)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

    Private Sub myAparienciasModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myConfiguracionAparienciasModiForm.FinGuardado

        Try
            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "Formulario='" & Formulario & "'"
            Me.myDataTable = GLOBAL_ConfiguracionGrids.DefaultView.ToTable
            CargaGrid(myDataTable, uxgrd)
            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = ""
        Catch ex As Exception
            ' Resets the shared filter on failure too, so the view is not left narrowed to this
            ' form.
            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = ""
            Log(ex, Me)
        End Try
    End Sub
End Class
