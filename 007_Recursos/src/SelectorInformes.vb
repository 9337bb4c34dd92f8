''' <summary>
''' Dialog that records which report kind the user picked. On accept, TipoFormulario becomes 1 for
''' uxRadioButtonInforme or 2 for uxRadioButtonInformePlantilla, then the form closes. Cancel, or
''' accept with neither option checked, closes it with TipoFormulario unchanged (0 unless set), so
''' callers read the property after the dialog closes.
''' </summary>
Public Class SelectorInformes
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    Private _TipoFormulario As Integer = 0
    Public Property TipoFormulario() As Integer
        Get
            Return _TipoFormulario
        End Get
        Set(ByVal value As Integer)
            _TipoFormulario = value
        End Set
    End Property

    Private Sub SelectorInformes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Recursos.Comun.ControlUX.CargaIconos(Me)
    End Sub

    Private Sub uxbtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnAceptar.Click
        If uxRadioButtonInforme.Checked = True Then
            TipoFormulario = 1
        ElseIf uxRadioButtonInformePlantilla.Checked = True Then
            TipoFormulario = 2
        End If
        Me.Close()
    End Sub

    Private Sub uxbtnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnCancelar.Click
        Me.Close()
    End Sub

End Class
