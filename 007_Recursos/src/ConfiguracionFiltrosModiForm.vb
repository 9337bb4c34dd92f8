''' <summary>
''' Edits one filter-configuration record. CargarControles copies the first row of myDataTable into
''' six checkboxes and the Formulario and FormularioNombre properties, and GuardarDatos turns them
''' back into named parameters on the GestorEnlaces it receives. CargarControles has to run before
''' GuardarDatos for the two form properties to have values; otherwise those parameters are not
''' sent. ValidarDatos only requires a name, and CargarDatos returns an empty table of its own.
''' </summary>
Public Class ConfiguracionFiltrosModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region " Propiedades "

    Private _Formulario As String

    Public Property Formulario() As String
        Get
            Return _Formulario
        End Get
        Set(value As String)
            _Formulario = value
        End Set
    End Property

    Private _FormularioNombre As String

    Public Property FormularioNombre() As String
        Get
            Return _FormularioNombre
        End Get
        Set(value As String)
            _FormularioNombre = value
        End Set
    End Property

#End Region

#Region "Sobrecargas Galvara"

    ''' <summary>
    ''' Este evento tiene que estar implementado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function


    ''' <summary>
    ''' Carga de los controles
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub CargarControles()
        ' If the table is Nothing or has no rows, the checkboxes keep their designer state and
        ' both properties stay unset, so GuardarDatos later leaves out @Formulario and
        ' @FormularioNombre.
        If Not myDataTable Is Nothing Then
            If myDataTable.Rows.Count > 0 Then
                ' Only row 0 is read, and each flag follows the same rule: 0 unchecks the box and
                ' any other integer checks it. For example, a stored 2 checks the box and is saved
                ' back as 1.
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("VisualizarFiltro"), 0)) = 0 Then
                    uxchkVisualizarFiltro.Checked = False
                Else
                    uxchkVisualizarFiltro.Checked = True
                End If
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("BuscarAlInicio"), 0)) = 0 Then
                    uxchkBuscarAlIniciar.Checked = False
                Else
                    uxchkBuscarAlIniciar.Checked = True
                End If
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("Predeterminado"), 0)) = 0 Then
                    uxchkPredeterminado.Checked = False
                Else
                    uxchkPredeterminado.Checked = True
                End If
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("OcultarBarra"), 0)) = 0 Then
                    uxchkOcultarBarra.Checked = False
                Else
                    uxchkOcultarBarra.Checked = True
                End If
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("OcultarMenus"), 0)) = 0 Then
                    uxchkOcultarMenus.Checked = False
                Else
                    uxchkOcultarMenus.Checked = True
                End If
                If CInt(Datos.IsNullOrNothing(myDataTable.Rows(0).Item("AjustarGrid"), 0)) = 0 Then
                    uxchkAjustarGrid.Checked = False
                Else
                    uxchkAjustarGrid.Checked = True
                End If
                ' The empty-string fallback matters because GuardarDatos treats an empty value as
                ' absent and does not send that parameter.
                Me.Formulario = Datos.IsNullOrNothing(myDataTable.Rows(0).Item("Formulario"), "")
                Me.FormularioNombre = Datos.IsNullOrNothing(myDataTable.Rows(0).Item("FormularioNombre"), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Se ejecuta automáticamente después de inicializar.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub PostInicializacion()

    End Sub

    ''' <summary>
    ''' Comprobar los datos del formulario.
    ''' </summary>
    ''' <returns>Devuelve Verdadero si los datos son correctos.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            ' The result starts as True, and the name field is the only rule that can turn it
            ' False.
            ValidarDatos = True
            If String.IsNullOrEmpty(uxtxtNombre.Valor) Then
                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                ValidarDatos = False
                Exit Function
            Else
                uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            End If
        Catch ex As Exception
            ' Any exception during the check counts as invalid data and is logged against this
            ' form.
            ValidarDatos = False
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
        ' These parameter names match the column names read in CargarControles, including
        ' @BuscarAlInicio even though its checkbox is named uxchkBuscarAlIniciar. Checked boxes
        ' are sent as 1 and unchecked ones as 0.
        enlaces.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
        enlaces.ParametrosExtra.Add("@VisualizarFiltro", IIf(uxchkVisualizarFiltro.Checked, 1, 0))
        enlaces.ParametrosExtra.Add("@BuscarAlInicio", IIf(uxchkBuscarAlIniciar.Checked, 1, 0))
        enlaces.ParametrosExtra.Add("@Predeterminado", IIf(uxchkPredeterminado.Checked, 1, 0))
        enlaces.ParametrosExtra.Add("@OcultarBarra", IIf(uxchkOcultarBarra.Checked, 1, 0))
        enlaces.ParametrosExtra.Add("@OcultarMenus", IIf(uxchkOcultarMenus.Checked, 1, 0))
        enlaces.ParametrosExtra.Add("@AjustarGrid", IIf(uxchkAjustarGrid.Checked, 1, 0))
        ' With VB's = operator on strings, Nothing compares equal to String.Empty, so a property
        ' that was never set is skipped here too.
        If Not FormularioNombre = String.Empty Then
            enlaces.ParametrosExtra.Add("@FormularioNombre", FormularioNombre)
        End If
        If Not Formulario = String.Empty Then
            enlaces.ParametrosExtra.Add("@Formulario", Formulario)
        End If
    End Sub

    ''' <summary>
    ''' Every value this form saves is already passed through GuardarDatos, so nothing more is
    ''' stored here.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        'Nada que hacer
    End Sub

#End Region

End Class
