''' <summary>
''' Enrolls or unenrolls a batch of users in e-learning platform course instances, with
''' TipoAccionRealizar choosing which. CargarControles reads the owner-type row for
''' IdTipoPropietario to learn which stored procedure and parameter to use, then loads the rows for
''' CadenaIdsUsuariosCursos into myDataTableUsuariosCursos and binds them to the grid.
''' PostInicializacion sets the title and icon and shows only the checkbox column for the chosen
''' action. GuardarOtrosDatos walks the same table, calls the platform module for each marked row,
''' and leaves the collected error texts in CadenaResumenErroresMatriculacion and whether any row
''' was handled in ClickEnBotonGuardar.
''' </summary>
Public Class PlataformasElearningInstanciasCursosMatriculacionesModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Enumerados"

    ''' <summary>
    ''' Selects both the grid column shown and the platform call made for each marked row.
    ''' </summary>
    Public Enum TipoAccion
        Matricular
        Desmatricular
    End Enum

#End Region

#Region "Propiedades"

    'Propiedades

    Public Property IdTipoPropietario As PlataformasElearning.TiposPropietarios
    Public Property CadenaIdsUsuariosCursos() As String
    Public Property TipoAccionRealizar() As TipoAccion
    Public Property CadenaResumenErroresMatriculacion As String
    Public Property ClickEnBotonGuardar As Boolean = False

#End Region

#Region "Variables"

    ''' <summary>
    ''' Filled by CargarControles and read back by GuardarOtrosDatos through its Matricular and
    ''' Desmatricular columns.
    ''' </summary>
    Private myDataTableUsuariosCursos As DataTable


#End Region

#Region "Funciones"


    Public Overrides Function CargarDatos() As DataTable

        'No utilizado

        Return New DataTable()

    End Function

    Public Overrides Sub CargarControles()

        Try

            ' The owner-type row supplies the procedure name and parameter name for the next
            ' query, so the same form serves each owner type.
            Dim drTiposPropietario As DataRow = Recursos.Comun.Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)

            If drTiposPropietario IsNot Nothing Then

                ' The whole CadenaIdsUsuariosCursos string goes as the one parameter value.
                myDataTableUsuariosCursos = Recursos.Comun.Datos.Select(drTiposPropietario("ProcedimientoSelect"), drTiposPropietario("ParametroId"), CadenaIdsUsuariosCursos)

                Recursos.Comun.ControlUX.CargaGrid(myDataTableUsuariosCursos, Me.uxgrdUsuariosCursos)

            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Public Overrides Sub PostInicializacion()

        Try

            ' Only the title, icon and visible column differ between the two actions.
            Select Case TipoAccionRealizar

                Case TipoAccion.Matricular

                    Me.Text = "Matricular usuarios en instancias de plataformas elearning"
                    Me.Icon = Recursos.Comun.ControlUX.ConvierteBitmapAIcono(CType(Recursos.Declaraciones.GLOBAL_ResourceManager.GetObject("PersonaAsignar16"), Bitmap))
                    Me.uxgrdUsuariosCursos.Columns(uxColumnMatricular.Name).Visible = True
                    Me.uxgrdUsuariosCursos.Columns(uxColumnDesmatricular.Name).Visible = False

                Case TipoAccion.Desmatricular

                    Me.Text = "Desmatricular usuarios en instancias de plataformas elearning"
                    Me.Icon = Recursos.Comun.ControlUX.ConvierteBitmapAIcono(CType(Recursos.Declaraciones.GLOBAL_ResourceManager.GetObject("PersonaEliminar16"), Bitmap))
                    Me.uxgrdUsuariosCursos.Columns(uxColumnMatricular.Name).Visible = False
                    Me.uxgrdUsuariosCursos.Columns(uxColumnDesmatricular.Name).Visible = True

            End Select

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    'Función que devuelve si los datos introducidos son correctos o no.
    Public Overrides Function ValidarDatos() As Boolean

        Try

            Return True

        Catch ex As Exception
            ValidarDatos = False
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try

    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)

        'Esta función no se utiliza

    End Sub

    Public Overrides Sub GuardarOtrosDatos()

        Dim ResultadoPlataforma As ModuloPlataformasElearning.Resultado
        Dim CadenaResultadoPlataforma As String = String.Empty
        Dim NumeroUsuariosTratados As Integer = 0

        Try
            For Each dataRowFila As DataRow In myDataTableUsuariosCursos.Rows

                Select Case TipoAccionRealizar

                    Case TipoAccion.Matricular

                        ' A row is processed only when its Matricular cell, read through
                        ' IsNullOrNothing with 0 as the fallback, is true.
                        If Recursos.Comun.Datos.IsNullOrNothing(dataRowFila.Item("Matricular"), 0) Then

                            ResultadoPlataforma = ModuloPlataformasElearning.MatricularUsuario(dataRowFila("IdUsuarioCurso"), IdTipoPropietario, dataRowFila("IdPlataformaElearningInstanciaCursoContenido"))

                            ' A nonzero NumeroResultado is kept as an error line. The row still
                            ' counts as handled, whether or not the call succeeded.
                            If ResultadoPlataforma.NumeroResultado <> 0 Then
                                CadenaResultadoPlataforma = CadenaResultadoPlataforma & ResultadoPlataforma.TextoResultado & vbCrLf
                            End If

                            NumeroUsuariosTratados += 1

                        End If

                    Case TipoAccion.Desmatricular

                        If Recursos.Comun.Datos.IsNullOrNothing(dataRowFila.Item("Desmatricular"), 0) Then

                            ResultadoPlataforma = ModuloPlataformasElearning.DesMatricularUsuario(dataRowFila("IdUsuarioCurso"), IdTipoPropietario, dataRowFila("IdPlataformaElearningInstanciaCursoContenido"))

                            If ResultadoPlataforma.NumeroResultado <> 0 Then
                                CadenaResultadoPlataforma = CadenaResultadoPlataforma & ResultadoPlataforma.TextoResultado & vbCrLf
                            End If

                            NumeroUsuariosTratados += 1

                        End If

                End Select

            Next

            ' Only an error-free run leaves any earlier summary in place.
            If CadenaResultadoPlataforma <> String.Empty Then
                CadenaResumenErroresMatriculacion = CadenaResultadoPlataforma
            End If

            ' Tells the caller that at least one row was attempted. For example, with three marked
            ' rows and one failure, the count is 3, this flag is set, and the summary holds one
            ' line.
            If NumeroUsuariosTratados > 0 Then
                ClickEnBotonGuardar = True
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
            ' Errors gathered before the exception are kept, and the exception message is added
            ' after them.
            CadenaResumenErroresMatriculacion = CadenaResultadoPlataforma & ex.Message & vbCrLf
            If NumeroUsuariosTratados > 0 Then
                ClickEnBotonGuardar = True
            End If
        End Try


    End Sub

#End Region

End Class
