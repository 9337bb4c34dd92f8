Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' Files of the files module that belong to the owners given in PropiedadesDatos: one owner
''' (IdPropietario), a list of ids of one owner type (CadenaIdsPropietario), or owners of several
''' types (PropietariosArchivos). Nuevo adds a file to those owners, Ver opens the selected file
''' and Eliminar deletes it. The framework opens this form by name from General.dll.
''' </summary>
Public Class Archivos2Form
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

#Region "Propiedades"
    Public Property PropiedadesDatos As New PropiedadesDatosBusqueda
    Public Property PropiedadesVisuales As New PropiedadesVisualesBusqueda
    Public Property PropiedadesVarias As New PropiedadesVariasBusqueda

    ''' <summary>
    ''' Title of the form the window was opened from; it is added to this window's title.
    ''' </summary>
    Public Property TextoFormularioProcedencia As String = String.Empty

    ''' <summary>
    ''' Lists the files ordered by file type.
    ''' </summary>
    Public Property AgruparPorTipoArchivo As Boolean
#End Region

#Region "Inicialización"
    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    ''' <summary>
    ''' Applies the visual properties and loads the files. Callers that change the owner call it
    ''' again to reload.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        Try
            MyBase.PostInicializacion()
            uxToolStripButtonNuevo.Visible = Not PropiedadesVisuales.OcultarBotonNuevo
            uxToolStripButtonEliminar.Visible = Not PropiedadesVisuales.OcultarBotonEliminar
            uxgbxFiltros.Visible = Not PropiedadesVisuales.OcultarFiltros
            If PropiedadesVisuales.OcultarFiltros Then
                uxgrd.Top = uxgbxFiltros.Top
                uxgrd.Height = uxToolStripContainer.ContentPanel.ClientSize.Height - uxgrd.Top - 3
            End If
            If TextoFormularioProcedencia <> String.Empty AndAlso Not Me.Text.EndsWith(" - " & TextoFormularioProcedencia) Then
                Me.Text &= " - " & TextoFormularioProcedencia
            End If
            If PropiedadesVisuales.CargarDatosAlIniciar OrElse Me.Visible Then CargarArchivos()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Datos"
    ''' <summary>
    ''' Owners whose files are listed: PropietariosArchivos when given, else IdPropietario, else
    ''' the ids of CadenaIdsPropietario (0 is no owner).
    ''' </summary>
    Protected Overridable Function CogerPropietarios() As List(Of Propietario)
        Dim myPropietarios As New List(Of Propietario)
        If PropiedadesDatos.PropietariosArchivos IsNot Nothing AndAlso PropiedadesDatos.PropietariosArchivos.Count > 0 Then
            myPropietarios.AddRange(PropiedadesDatos.PropietariosArchivos)
        ElseIf PropiedadesDatos.IdPropietario <> 0 Then
            myPropietarios.Add(New Propietario With {.IdTipoPropietario = PropiedadesDatos.IdTipoPropietario, .IdPropietario = PropiedadesDatos.IdPropietario})
        Else
            For Each sId As String In Split(PropiedadesDatos.CadenaIdsPropietario, ",")
                If IsNumeric(sId) AndAlso CInt(sId) <> 0 Then
                    myPropietarios.Add(New Propietario With {.IdTipoPropietario = PropiedadesDatos.IdTipoPropietario, .IdPropietario = CInt(sId)})
                End If
            Next
        End If
        Return myPropietarios
    End Function

    ''' <summary>
    ''' Reads the files of every owner and shows them in the grid.
    ''' </summary>
    Public Sub CargarArchivos()
        Dim myDataTable As New DataTable
        For Each myPropietario As Propietario In CogerPropietarios()
            Dim myDataTablePropietario As DataTable = Datos.Select("up_Archivos_Select", "@IdTipoPropietario", myPropietario.IdTipoPropietario, "@IdPropietario", myPropietario.IdPropietario)
            If myDataTablePropietario IsNot Nothing Then myDataTable.Merge(myDataTablePropietario)
        Next
        If AgruparPorTipoArchivo AndAlso myDataTable.Columns.Contains("IdArchivoTipo") Then myDataTable.DefaultView.Sort = "IdArchivoTipo"
        uxgrd.DataSource = myDataTable.DefaultView
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
    End Sub

    Public Overrides Sub Busqueda()
        Try
            CargarArchivos()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub Busqueda(ByVal idRegistro As Integer)
        Busqueda()
    End Sub

    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        Busqueda()
    End Sub
#End Region

#Region "Acciones"
    ''' <summary>
    ''' The new file goes to the same owners the list shows.
    ''' </summary>
    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20
        Dim myPropietarios As List(Of Propietario) = CogerPropietarios()
        If myPropietarios.Count = 0 Then
            MsgBox("No se puede asignar un nuevo archivo.", MsgBoxStyle.Information, "Módulo de archivos")
            Return Nothing
        End If
        Dim myForm As New Archivos2ReducidoModiForm
        myForm.PropiedadesDatos.IdTipoPropietario = myPropietarios(0).IdTipoPropietario
        myForm.PropiedadesDatos.IdPropietario = myPropietarios(0).IdPropietario
        myForm.PropiedadesDatos.CadenaIdsPropietario = String.Join(",", myPropietarios.Select(Function(p) CStr(p.IdPropietario)))
        myForm.PropiedadesDatos.NombrePropietario = PropiedadesDatos.NombrePropietario
        myForm.PropiedadesDatos.IdCampoEspecificoTipoPropietarioArchivosTipos = PropiedadesDatos.IdCampoEspecificoTipoPropietarioArchivosTipos
        myForm.PropiedadesDatos.IdTipoPropietarioCargarTiposArchivos = PropiedadesDatos.IdTipoPropietarioCargarTiposArchivos
        myForm.PropietariosArchivos = myPropietarios
        Return myForm
    End Function

    ''' <summary>
    ''' Opens the selected file with its program.
    ''' </summary>
    Public Overrides Sub Ver(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim myRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver")
                Exit Sub
            End If
            Dim myGestorArchivos As New GestorArchivos2
            myGestorArchivos.AbrirArchivo(CInt(myRow("IdArchivo")))
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected file, its stored copy included.
    ''' </summary>
    Public Overrides Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim myRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Eliminar")
                Exit Sub
            End If
            If MsgBox("¿Desea eliminar el archivo seleccionado?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Eliminar") <> MsgBoxResult.Yes Then Exit Sub
            Dim myGestorArchivos As New GestorArchivos2
            myGestorArchivos.EliminarArchivo(CInt(myRow("IdArchivo")))
            CargarArchivos()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

End Class
