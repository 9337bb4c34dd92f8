' Gathers an FTP path and password with a confirmation box: it masks both password boxes, rejects
' an empty path or mismatched passwords, and its load and save overrides do nothing.
Imports Recursos


Public Class DocumentosGestionConfiguracionFtpModiForm

    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub

    Public Overrides Sub PostInicializacion()
        uxtxtConfirmacionContraseña.TextBox.PasswordChar = "*"c
        uxtxtContraseña.TextBox.PasswordChar = "*"c
    End Sub

    ''' <summary>
    ''' Both checks run even after one fails, so every error is marked at once, and each check that
    ''' passes clears its earlier mark on the same controls.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            Dim validado As Boolean = True
            If String.IsNullOrEmpty(uxtxtRutaFtp.Valor) Then
                uxErrorProvider.SetError(uxtxtRutaFtp, "Por favor, introduzca una Ruta Ftp.")
                validado = False
            Else
                uxErrorProvider.SetError(uxtxtRutaFtp, String.Empty)
            End If

            ' The mismatch error goes on both boxes, since either one may hold the typo.
            If Not uxtxtContraseña.Valor = uxtxtConfirmacionContraseña.Valor Then
                uxErrorProvider.SetError(uxtxtContraseña, "La contraseña y la confirmación de contraseña no coinciden.")
                uxErrorProvider.SetError(uxtxtConfirmacionContraseña, "La contraseña y la confirmación de contraseña no coinciden.")
                validado = False
            Else
                uxErrorProvider.SetError(uxtxtContraseña, String.Empty)
                uxErrorProvider.SetError(uxtxtConfirmacionContraseña, String.Empty)
            End If

            Return validado
        Catch ex As Exception
            ' Any exception is logged against this form and counts as failed validation.
            Recursos.Comun.ControlErrores.Log(ex, Me)
            Return False
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)

    End Sub

    Public Overrides Sub GuardarOtrosDatos()

    End Sub

End Class
