' Asks the user how to save (cancel, save, save as a new version or save as a new subversion) and
' exposes the choice as a number. ValidarDatos refuses to accept until one option is checked.
' GuardarOtrosDatos then turns the checked option into OpcionSeleccionada.
Imports Recursos.Comun.ControlErrores

Public Class GestorTransferenciaPreguntaModiForm

    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub
    Public Overrides Sub PostInicializacion()

    End Sub

    Public Overrides Function ValidarDatos() As Boolean
        Try
            ValidarDatos = True
            ' Clears any earlier message so only the current validation result is shown.
            uxErrorProvider.SetError(uxbtnGuardar, String.Empty)
            If uxoptCancelar.Checked = False And uxoptGuardar.Checked = False And uxoptGuardarNuevaVersion.Checked = False And uxoptGuardarNuevaSubversion.Checked = False Then
                ValidarDatos = False
                uxErrorProvider.SetError(uxbtnGuardar, "Debe seleccionar alguna opción")
            End If
        Catch ex As Exception
            ValidarDatos = False
            Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Comun.Datos.GestorEnlaces)

    End Sub

    Public Overrides Sub GuardarOtrosDatos()

        ' The codes are 1 for save, 2 for new version, 3 for new subversion and 0 for cancel. The
        ' checks run in this order, so if several options were checked the last match wins. If
        ' none is checked, the previous value stays.
        If uxoptGuardar.Checked = True Then
            OpcionSeleccionada = 1
        End If

        If uxoptGuardarNuevaVersion.Checked = True Then
            OpcionSeleccionada = 2
        End If

        If uxoptGuardarNuevaSubversion.Checked = True Then
            OpcionSeleccionada = 3
        End If
        If uxoptCancelar.Checked = True Then
            OpcionSeleccionada = 0
        End If

    End Sub

    Private _OpcionSeleccionada As Integer
    Public Property OpcionSeleccionada() As Integer
        Set(ByVal Value As Integer)
            _OpcionSeleccionada = Value
        End Set
        Get
            Return _OpcionSeleccionada
        End Get
    End Property

    Private Sub GestorTransferenciaPreguntaModiForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        uxbtnGuardar.Text = "Aceptar"
    End Sub

End Class
