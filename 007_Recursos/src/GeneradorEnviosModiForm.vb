''' <summary>
''' Generador de envíos abierto desde el menú de envíos de MenuGrid: el de la pantalla
''' (GeneradorEnvios) con el tipo del generador elegido (Id) ya seleccionado.
''' </summary>
Public Class GeneradorEnviosModiForm
    Inherits GeneradorEnvios

    ''' <summary>
    ''' IdGeneradorEnvio del elemento de menú; 0 abre el generador sin elegir tipo.
    ''' </summary>
    Public Property Id As Integer

    Private Sub GeneradorEnviosModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Id = 0 OrElse GLOBAL_GeneradorEnvios Is Nothing Then Exit Sub
            For Each myRow As DataRow In GLOBAL_GeneradorEnvios.Rows
                If CInt(Comun.Datos.IsNullOrNothing(myRow("IdGeneradorEnvio"), 0)) = Id Then
                    Select Case CInt(myRow("IdTipo"))
                        Case 0 : uxRadioButtonInsercion.Checked = True
                        Case 1 : uxRadioButtonModificacion.Checked = True
                        Case 2 : uxRadioButtonEliminacion.Checked = True
                    End Select
                    Exit For
                End If
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
