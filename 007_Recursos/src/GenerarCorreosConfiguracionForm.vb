''' <summary>
''' Dialog for three email-sending options: grouping emails, sending without preview, and requesting
''' delivery confirmation. The caller sets the properties before showing the form, and Load copies
''' them into the check boxes. Aceptar copies the check boxes back into the properties and closes,
''' while any other way of closing leaves the properties unchanged. Exceptions in Load and Aceptar
''' are logged rather than rethrown.
''' </summary>
Public Class GenerarCorreosConfiguracionForm


    Private bAgruparEmail As Boolean
    Public Property AgruparEmail As Boolean
        Get
            Return bAgruparEmail
        End Get
        Set(ByVal value As Boolean)
            bAgruparEmail = value
        End Set
    End Property

    Private bEnviarSinVisualizar As Boolean
    Public Property EnviarSinVisualizar As Boolean
        Get
            Return bEnviarSinVisualizar
        End Get
        Set(ByVal value As Boolean)
            bEnviarSinVisualizar = value
        End Set
    End Property

    Private bConfirmacionEntrega As Boolean
    Public Property ConfirmacionEntrega As Boolean
        Get
            Return bConfirmacionEntrega
        End Get
        Set(ByVal value As Boolean)
            bConfirmacionEntrega = value
        End Set
    End Property

    Private Sub GenerarCorreosConfiguracionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Comun.ControlUX.CargaIconos(Me, True)
            ' Load reads the backing fields once, so a property set after the form has loaded is
            ' not shown in its check box.
            uxchkAgruparEmail.Checked = bAgruparEmail
            uxchkEnviarSinVisualizar.Checked = bEnviarSinVisualizar
            uxchkSolicitudEntrega.Checked = bConfirmacionEntrega

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    Private Sub uxbtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAceptar.Click
        Try
            ' This handler is the only place that writes the check boxes back into the fields.
            bAgruparEmail = uxchkAgruparEmail.Checked
            bConfirmacionEntrega = uxchkSolicitudEntrega.Checked
            bEnviarSinVisualizar = uxchkEnviarSinVisualizar.Checked
            Close()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        ' Closing here skips the write-back, so the caller reads the values it set before showing
        ' the form.
        Me.Close()
    End Sub
End Class
