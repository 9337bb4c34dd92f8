' Form for viewing or editing the observations text of one record, using procedure, parameter and
' field names supplied by InformacionObservacionesPorRegistro. On load it sets the toolbar icons,
' applies read-only mode, reads the row for Id and stores the loaded text as a baseline. Saving
' runs the update procedure, moves the baseline to the saved text and raises FinGuardado. Closing
' compares the current text with the baseline and offers to save. Id, ModoVer and
' InformacionObservacionesPorRegistro must be set before the form loads, because Load reads them.
Imports Recursos.Comun

Public Class ObservacionesPorRegistroModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

#Region " Propiedades privadas "
    ''' <summary>
    ''' Baseline for detecting unsaved edits; it stays Nothing when load finds no row.
    ''' </summary>
    Private sTextoInicial As String
#End Region

#Region " Delegados "

#Region " EventoFinGuardado "
    Public Event FinGuardado(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#End Region

#Region " Propiedades públicas "
    Public Property Id As Int32
    Public Property ModoVer As Boolean
    Public Property InformacionObservacionesPorRegistro As Recursos.ObservacionesPorRegistro.InformacionObservacionesPorRegistro
    Public Property DataRowActual As DataRow
    Public Property TextoObservacionesModificado As String
#End Region

#Region " Eventos del formulario "
    Private Sub ObservacionesPorRegistroModiForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            CargarIconosBarra()

            Dim dr As DataRow = Datos.SelectRegistro(InformacionObservacionesPorRegistro.ProcedimientoSelectObservaciones, InformacionObservacionesPorRegistro.NombreParametroId_ProcSelect, Id)
            If Not dr Is Nothing Then
                ' The raw field value may be DBNull; PonerValor is left to convert it for the text
                ' control.
                Dim oObservaciones As Object = dr(InformacionObservacionesPorRegistro.NombreCampoObservaciones_ProcSelect)
                ControlUX.PonerValor(oObservaciones, uxtxtTexto)
                ' Read back from the control rather than from oObservaciones, so later comparisons
                ' with Valor use the same representation.
                sTextoInicial = uxtxtTexto.Valor
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me, True, "CargarControles")
        End Try
    End Sub

    Private Sub CargarIconosBarra()
        'Cargar los iconos en los botones
        Try
            'Cargamos los iconos en los botones de la barra de herramientas
            For Each obj As Object In uxToolStripHerramientas.Items
                Dim sTipo As String = TypeName(obj)
                Select Case sTipo
                    Case "ToolStripButton" 'Solo hay botones en la herramienta
                        Try
                            Dim tsb As ToolStripButton = CType(obj, ToolStripButton)
                            ' The button's text is the resource key, and a Nothing text becomes an
                            ' empty key; failures are swallowed per button so one missing icon
                            ' doesn't stop the rest.
                            tsb.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(tsb.Text, String.Empty))
                        Catch
                        End Try
                End Select
            Next

            ' View mode locks the text and disables saving, so the closing prompt cannot be
            ' reached through edits.
            If ModoVer Then
                uxtxtTexto.Bloqueado = True
                uxToolStripButtonGuardar.Enabled = False
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me, True, "CargarIconosBarra")
        End Try
    End Sub

    Private Sub GuardarDatos()

        Try
            'Observaciones en el registro
            Dim gParametros As New Datos.GestorParametros

            gParametros.Add(InformacionObservacionesPorRegistro.NombreParametroId_ProcUpdate, Id)
            gParametros.Add(InformacionObservacionesPorRegistro.NombreParametroObservaciones_ProcUpdate, uxtxtTexto.Valor)

            Datos.Execute(InformacionObservacionesPorRegistro.ProcedimientoUpdateObservaciones, gParametros)

            ' Resetting the baseline after a successful update makes the save button close the
            ' form and stops FormClosing from prompting again.
            TextoObservacionesModificado = uxtxtTexto.Valor
            sTextoInicial = uxtxtTexto.Valor
            RaiseEvent FinGuardado(Me, New System.EventArgs)
        Catch ex As Exception
            ' Errors are logged but not rethrown, so callers continue and the baseline keeps its
            ' old value.
            ControlErrores.Log(ex, Me, True, "GuardarOtrosDatos")
        End Try
    End Sub

    Private Sub uxToolStripButtonVolver_Click(sender As System.Object, e As System.EventArgs) Handles uxToolStripButtonVolver.Click
        Try
            ' Closing is delegated to the information object rather than done directly here.
            InformacionObservacionesPorRegistro.CerrarFormularioObservacionesPorRegistro()
        Catch ex As Exception
            ControlErrores.Log(ex, Me, True, "uxToolStripButtonVolver_Click")
        End Try
    End Sub

    Private Sub uxToolStripButtonGuardar_Click(sender As System.Object, e As System.EventArgs) Handles uxToolStripButtonGuardar.Click
        Try
            GuardarDatos()

            ' True only when GuardarDatos succeeded; after a failed save the text still differs
            ' from the baseline and the form stays open.
            If uxtxtTexto.Valor = sTextoInicial Then
                InformacionObservacionesPorRegistro.CerrarFormularioObservacionesPorRegistro()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me, True, "uxToolStripButtonGuardar_Click")
        End Try
    End Sub

    Private Sub ObservacionesPorRegistroModiForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If uxtxtTexto.Valor <> sTextoInicial Then
                ' Either answer lets the close go ahead; "No" simply discards the edits.
                If MsgBox("¿Desea guardar los datos?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Guardar") = MsgBoxResult.Yes Then
                    GuardarDatos()
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me, True, "ObservacionesPorRegistroModiForm_FormClosing")
        End Try
    End Sub
#End Region

End Class
