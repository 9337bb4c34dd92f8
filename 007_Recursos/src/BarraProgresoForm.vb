''' <summary>
''' A small progress window placed near the bottom-right of the primary screen. The caller first
''' calls Inicializacion with a title and an item total, then calls IncrementaElemento once per
''' processed item. The two counter fields carry that state between calls, and the window closes
''' itself when the count reaches the total.
''' </summary>
Public Class BarraProgresoForm
    Inherits Comun.ControlUX.GalvaraForm

    Private Sub BarraProgresoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.Manual
        ' For example, on a 1920-pixel-wide screen with a 300-pixel-wide form, Left is 1920 - 300
        ' - 40 = 1580.
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width - 40
        Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height - 430
        Comun.ControlUX.AplicaEstilosPersonalizados(Me)
    End Sub

    Dim iNumeroActual As Integer
    Dim iNumeroTotalElementos As Integer
    Public Sub Inicializacion(ByVal sTitulo As String, ByVal iNumeroTotal As Integer)
        Try
            iNumeroTotalElementos = iNumeroTotal
            iNumeroActual = 0

            uxlblTitulo.Text = sTitulo
            uxlblNumeroElementos.Text = "0/" & Comun.Datos.IsNullOrNothing(iNumeroTotal, 0)
            With uxProgressBar
                .Maximum = iNumeroTotal
                .Minimum = 0
            End With
        Catch
        End Try
    End Sub

    Public Sub IncrementaElemento()
        iNumeroActual += 1

        uxProgressBar.Value = iNumeroActual

        ' The label changes only while the count is within the total.
        If iNumeroActual <= iNumeroTotalElementos Then
            uxlblNumeroElementos.Text = Comun.Datos.IsNull(iNumeroActual, 0) & "/" & Comun.Datos.IsNull(iNumeroTotalElementos, 0)

            Comun.ControlUX.ResumeDrawing(Me)
        End If

        ' With a total of 3, the third call shows "3/3" and then closes the window.
        If iNumeroActual = iNumeroTotalElementos Then
            Cierra()
        End If

    End Sub

    Public Sub Cierra()
        Me.Close()
    End Sub


End Class
