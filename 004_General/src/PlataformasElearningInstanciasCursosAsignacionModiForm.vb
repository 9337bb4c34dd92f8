' Lets the user pick courses for an owner type and creates, for each one ticked, an e-learning
' instance course copied from its training action, followed by its groups. CargarControles looks
' up the owner type, runs the select procedure named in that row with the course id string, and
' shows the result in the grid. GuardarOtrosDatos walks the same table, so it depends on
' CargarControles having filled it. Failures and non-zero group results are gathered into one
' message box.
Imports Recursos.Comun
Imports Recursos.Comun.Extensiones
Imports Recursos.Declaraciones

Public Class PlataformasElearningInstanciasCursosAsignacionModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

 
    ''' <summary>
    ''' Grid source table, filled only when the owner-type row is found; its Asignar column decides
    ''' which rows are saved.
    ''' </summary>
    Private myDataTableCursos As DataTable
    Public Property IdTipoPropietario() As PlataformasElearning.TiposPropietarios
    Public Property CadenaIdsCursos() As String

    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()
        'carga del grid
        Try
            Dim dtrTipoPropietario As DataRow = Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)
            If dtrTipoPropietario IsNot Nothing Then
                ' The select procedure's name is read from the owner-type row, so each owner type
                ' can list its courses differently.
                myDataTableCursos = Datos.Select(CStr(dtrTipoPropietario.Item("ProcedimientoSelectAsignacionInstancias")), _
                                                              "@CadenaIdsCursos", CadenaIdsCursos)

                ControlUX.CargaGrid(myDataTableCursos, uxgrdCursos)
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub PostInicializacion()
    End Sub

    Public Overrides Function ValidarDatos() As Boolean
        Try
            Return True
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return False
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)
    End Sub

    Public Overrides Sub GuardarOtrosDatos()
        Dim myResultado As ModuloPlataformasElearning.Resultado
        Dim mensaje As String = String.Empty
        Try
            For Each dtrCurso As DataRow In myDataTableCursos.Rows
                Try
                ' A null Asignar is read as 0, so that row is skipped.
                If CBool(Datos.IsNullOrNothing(dtrCurso("Asignar"), 0)) Then
                    Dim myGestorParametros As New Datos.GestorParametros

                    ' Output parameter, starting at 0, that receives the id of the newly copied
                    ' instance course.
                    myGestorParametros.Add("@IdPlataformaElearningInstanciaCurso", 0, ParameterDirection.Output)
                    myGestorParametros.Add("@IdPlataformaElearningInstanciaAccionFormativa", dtrCurso.Item("IdPlataformaElearningInstanciaAccionFormativa"))
                    myGestorParametros.Add("@IdCurso", dtrCurso.Item("IdCurso"))
                    myGestorParametros.Add("@IdTipoPropietario", IdTipoPropietario)
                    myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)

                    Datos.Execute("up_pe_PlataformasElearningInstancias_CursosYContenidos_CopiarDeAccionFormativa", myGestorParametros)

                    ' The parameter manager is cast to a dictionary so the output value can be
                    ' read by parameter name.
                    Dim myIdPlataformaElearnngInstanciaCurso As Integer = CInt(CType(myGestorParametros, Dictionary(Of String, System.Data.SqlClient.SqlParameter))("@IdPlataformaElearningInstanciaCurso").Value)

                    ' Builds the groups for the new instance course. A non-zero result number adds
                    ' the course name and its text to the message.
                    myResultado = ModuloPlataformasElearning.CrearActualizarGrupos(myIdPlataformaElearnngInstanciaCurso, 0)

                    If myResultado.NumeroResultado <> 0 Then
                        mensaje = String.Concat(mensaje, CStr(dtrCurso.Item("Curso")), ": " & vbNewLine, myResultado.TextoResultado, vbNewLine)
                    End If
                End If
                Catch exCurso As Exception
                    ' A per-row catch lets the remaining courses still be processed after one
                    ' fails.
                    ControlErrores.Log(exCurso, Me)
                    mensaje = String.Concat(mensaje, CStr(Datos.IsNullOrNothing(dtrCurso.Item("Curso"), String.Empty)), ": " & vbNewLine, exCurso.Message, vbNewLine)
                End Try
            Next

            ' The box appears only when at least one course failed or reported a group problem.
            If mensaje <> String.Empty Then
                MsgBox(mensaje, MsgBoxStyle.Information, "Creación de grupos")
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub


End Class
