' Edit form for one grid appearance configuration. It loads the record by Id through the select
' procedure, fills the name, default flag and three display checkboxes, requires a name, then
' inserts or updates the record through the insert or update procedure. Formulario and NombreGrid
' are sent as they stand with every save, so the caller sets them before saving. After a save
' finishes, the global grid and form configuration tables are reloaded for the current identity.
Imports Recursos.Comun

Public Class ConfiguracionAparienciasModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20
#Region "Propiedades"

    Private _Formulario As String
    Public Property Formulario() As String
        Get
            Return _Formulario
        End Get
        Set(ByVal value As String)
            _Formulario = value
        End Set
    End Property

    Private _NombreGrid As String
    Public Property NombreGrid() As String
        Get
            Return _NombreGrid
        End Get
        Set(ByVal value As String)
            _NombreGrid = value
        End Set
    End Property

    ''' <summary>
    ''' Auto property that defaults to False, so the three display checkboxes stay hidden unless the
    ''' caller turns it on.
    ''' </summary>
    Public Property MostrarOpcionesBusqueda() As Boolean

#End Region

    Public Overrides Function CargarDatos() As DataTable
        ' The result is kept in myDataTable; CargarControles leaves the controls as they are when
        ' it is Nothing or empty.
        myDataTable = Comun.Datos.Select(ProcSelect, "@IdConfiguracionGrid", Id)
        Return myDataTable
    End Function

    Public Overrides Sub CargarControles()
        'Cargamos el control de la ventana
        If Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count > 0 Then
            ' Predeterminada is assigned without a null fallback, while the three flags below go
            ' through IsNullOrNothing with 0 (unchecked) as the fallback.
            uxchkPredeterminada.Checked = myDataTable.Rows(0).Item("Predeterminada")
            uxtxtNombre.Valor = myDataTable.Rows(0).Item("Nombre").ToString
            uxchkOcultarBarra.Checked = IsNullOrNothing(myDataTable.Rows(0).Item("OcultarBarra"), 0)
            uxchkOcultarMenus.Checked = IsNullOrNothing(myDataTable.Rows(0).Item("OcultarMenus"), 0)
            uxchkAjustarGrid.Checked = IsNullOrNothing(myDataTable.Rows(0).Item("AjustarGrid"), 0)
        End If

        ' Visibility is set in both branches; hidden checkboxes still hold their loaded values,
        ' and GuardarDatos still sends them.
        If MostrarOpcionesBusqueda = True Then
            uxchkOcultarBarra.Visible = True
            uxchkOcultarMenus.Visible = True
            uxchkAjustarGrid.Visible = True
        Else
            uxchkOcultarBarra.Visible = False
            uxchkOcultarMenus.Visible = False
            uxchkAjustarGrid.Visible = False
        End If
    End Sub

    Public Overrides Sub PostInicializacion()

    End Sub

    ''' <summary>
    ''' Only the name is checked; clearing the error text when it is valid removes a mark left by an
    ''' earlier failed attempt, and any exception returns False after logging.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            ValidarDatos = True
            If String.IsNullOrEmpty(uxtxtNombre.Valor) Then
                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                ValidarDatos = False
                Exit Function
            Else
                uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            End If
        Catch ex As Exception
            ValidarDatos = False
            Log(ex, Me)
        End Try

    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
        Try
            Dim parameters As New Datos.GestorParametros
            parameters.Add("@Nombre", uxtxtNombre.Valor)
            parameters.Add("@Predeterminada", uxchkPredeterminada.Checked)
            parameters.Add("@IdIdentidad", GLOBAL_IdIdentidad)
            parameters.Add("@Formulario", Formulario)
            parameters.Add("@NombreGrid", NombreGrid)
            parameters.Add("@OcultarBarra", uxchkOcultarBarra.Checked)
            parameters.Add("@OcultarMenus", uxchkOcultarMenus.Checked)
            parameters.Add("@AjustarGrid", uxchkAjustarGrid.Checked)
            ' Id 0 means a new record; for example, if the insert procedure writes back 15, Id
            ' becomes 15 and the next save goes to ProcUpdate instead of inserting a duplicate.
            If Id = 0 Then
                parameters.Add("@IdConfiguracionGrid", Id, ParameterDirection.InputOutput)
                Datos.Execute(ProcInsert, parameters)
                Id = parameters.Item("@IdConfiguracionGrid").Value
            Else
                parameters.Add("@IdConfiguracionGrid", Id)
                Datos.Execute(ProcUpdate, parameters)
            End If
        Catch ex As Exception
            ' The save (GuardarDatosInterno) logs it and reports the save as failed.
            Throw
        End Try
    End Sub

    Public Overrides Sub GuardarOtrosDatos()

    End Sub

    ''' <summary>
    ''' Reloads the shared configuration tables so other forms read the saved values; errors are
    ''' logged, not rethrown.
    ''' </summary>
    Private Sub ConfiguracionAparienciasModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FinGuardado
        Try
            GLOBAL_ConfiguracionGrids = Datos.Select("up_ConfiguracionGridsNet_Select", "@IdIdentidad", GLOBAL_IdIdentidad)
            GLOBAL_ConfiguracionFormulario = Datos.Select("up_ConfiguracionFormularios_Select", "@IdIdentidad", GLOBAL_IdIdentidad)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
