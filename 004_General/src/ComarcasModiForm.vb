''' <summary>
''' Edits a comarca together with its list of linked localities. PostInicializacion loads the
''' localities for the current Id into myDataTableLocalidades and shows them in uxgrdLocalidades.
''' The add and remove buttons change that table in memory, and GuardarOtrosDatos later hands it to
''' a GestorEnlaces that calls the locality delete and insert procedures. Because the table is
''' shared by loading, the buttons and saving, adding a locality before PostInicializacion has run
''' does nothing. ValidarDatos only requires a name, and GuardarDatos adds the identity to the main
''' save's extra parameters.
''' </summary>
Public Class ComarcasModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region " Declaraciones "

    Private myDataTableLocalidades As DataTable

#End Region

    Public Overrides Function CargarDatos() As System.Data.DataTable
        CargarDatos = New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub

    Public Overrides Sub PostInicializacion()
        ' The query is keyed by the form's Id, so the grid lists only this comarca's localities.
        myDataTableLocalidades = Recursos.Comun.Datos.Select("up_Comarcas_Localidades_Select", _
                                                             "@IdComarca", Id)
        Recursos.Comun.ControlUX.CargaGrid(myDataTableLocalidades, uxgrdLocalidades)
    End Sub

    Public Overrides Function ValidarDatos() As Boolean
        Try
            ' The result starts as valid and only a missing name or an exception turns it false.
            ValidarDatos = True
            'Nombre
            If String.IsNullOrEmpty(uxtxtNombre.Valor) Then
                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                ValidarDatos = False
            Else
                ' Setting an empty message clears any error mark left by an earlier failed check.
                uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            End If
        Catch ex As Exception
            'Tratamos el error
            ValidarDatos = False
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)
        enlaces.ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
    End Sub

    Public Overrides Sub GuardarOtrosDatos()
        With New Recursos.Comun.Datos.GestorEnlaces
            .DataSource = myDataTableLocalidades
            .Add("IdComarcaLocalidad", "@IdComarcaLocalidad", True)
            .Add("IdLocalidad", "@IdLocalidad")
            ' The comarca Id and identity go as extra parameters, and the two mapped columns
            ' supply the rest.
            .ParametrosExtra.Add("@IdComarca", Id)
            .ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
            .ProcedimientoDelete = "up_Comarcas_Localidades_Delete"
            .ProcedimientoInsert = "up_Comarcas_Localidades_Insert"
            .Actualiza()
        End With
    End Sub

    Private Sub uxfndLocalidades_ClickBoton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxfndLocalidades.ClickBoton
        ' A new LocalidadesForm is created for the finder on every button click.
        uxfndLocalidades.ControlEnlazado = New LocalidadesForm
    End Sub

    Private Sub uxbtnLocalidadNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnLocalidadNuevo.Click
        Try
            Dim row As DataRow

            'Insertamos una localidad
            Dim dt As DataTable = Recursos.Comun.Datos.Select("up_Localidades_Select", "@IdLocalidad", _
                                                              uxfndLocalidades.Valor)

            ' A row is added only when the table was loaded and the lookup found the chosen
            ' locality; otherwise the click silently does nothing.
            If Not myDataTableLocalidades Is Nothing AndAlso _
               dt.Rows.Count > 0 Then
                ' The display names are copied from the first lookup row, and the key comes from
                ' the finder's value.
                row = myDataTableLocalidades.NewRow
                With row
                    .Item("NombreLocalidad") = dt.Rows(0).Item("Nombre")
                    .Item("NombreProvincia") = dt.Rows(0).Item("NombreProvincia")
                    .Item("NombreComunidad") = dt.Rows(0).Item("NombreComunidad")
                    .Item("IdLocalidad") = uxfndLocalidades.Valor
                End With
                myDataTableLocalidades.Rows.Add(row)
                Recursos.Comun.ControlUX.PonerValor(0, "", uxfndLocalidades)
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnLocalidadEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnLocalidadEliminar.Click
        Try
            Dim row As DataRow

            row = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdLocalidades)
            ' With no selected row, the user is told and nothing is removed.
            If row Is Nothing Then
                MsgBox("Debe selecionar una localidad", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Eliminar lugar")
                Exit Sub
            End If
            Recursos.Comun.ControlUX.EliminarRegistro(uxgrdLocalidades)

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
