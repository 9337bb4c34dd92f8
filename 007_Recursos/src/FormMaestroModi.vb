''' <summary>
''' Formulario de modificación de los FormGrid (DameFormularioModi). FormGrid fija el estado, el
''' registro y el modo ver, lo abre o lo acopla en su panel lateral, y escucha FinGuardado para
''' refrescar el grid. Cada formulario derivado carga su registro en Recargar y lo guarda en Guardar.
''' </summary>
Public Class FormMaestroModi
    Inherits Comun.ControlUX.GalvaraForm

    Public Enum EstadoForm
        nuevo = 0
        ver = 1
        modificar = 2
    End Enum

    ''' <summary>
    ''' Se lanza cuando Guardar termina bien.
    ''' </summary>
    Public Event FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs)

    Friend WithEvents uxButtonGuardar As Button

    Public Property Estado As EstadoForm
    Public Property idregistro As Integer
    Public Property FormularioCargado As Boolean

    Private bModoVer As Boolean
    Public Property ModoVer As Boolean
        Get
            Return bModoVer
        End Get
        Set(ByVal value As Boolean)
            bModoVer = value
            ButtonGuardarEnabled(Not value)
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        uxButtonGuardar = New Button
        uxButtonGuardar.Name = "uxButtonGuardar"
        uxButtonGuardar.Text = "Guardar"
        uxButtonGuardar.Dock = DockStyle.Bottom
        Me.Controls.Add(uxButtonGuardar)
    End Sub

    Public Sub ButtonGuardarEnabled(ByVal habilitado As Boolean)
        uxButtonGuardar.Enabled = habilitado
    End Sub

    ''' <summary>
    ''' Vuelve a cargar el formulario para el idregistro y el ModoVer actuales (panel lateral).
    ''' </summary>
    Public Overridable Sub Recargar()
        ButtonGuardarEnabled(Not bModoVer)
    End Sub

    ''' <summary>
    ''' Guarda el registro; devuelve False si no se ha podido guardar.
    ''' </summary>
    Protected Overridable Function Guardar() As Boolean
        Return True
    End Function

    Private Sub uxButtonGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxButtonGuardar.Click
        Try
            If Guardar() Then
                RaiseEvent FinGuardado(Me, System.EventArgs.Empty)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
