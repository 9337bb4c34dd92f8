''' <summary>
''' Holds a PanelLlamadas and prepares a call from it. Set Numero, and optionally
''' LLamarAutomaticamenteAlCargarFormulario, before the form is shown. On Shown, the number is
''' copied into the panel's phone text box, and when the flag is True the panel's call button is
''' clicked in code.
''' </summary>
Public Class RealizarLlamadaForm
    Inherits Comun.ControlUX.GalvaraForm

    Dim sNumero As String

    Public ReadOnly Property PanelLlamadas() As PanelLlamadas
        Get
            Return Me.uxPanelLlamadas
        End Get
    End Property
    Public Property Numero() As String
        Get
            Return Me.sNumero
        End Get
        Set(ByVal value As String)
            Me.sNumero = value
        End Set
    End Property
    Public Property IdLlamadaCentralita() As Integer
        Get
            Return uxPanelLlamadas.IdLlamadaCentralita
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property LLamarAutomaticamenteAlCargarFormulario As Boolean = False


    Private Sub RealizarLlamadaForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'Asignar el numero de telefono
        uxPanelLlamadas.TextBoxTelefono.Text = sNumero

        ' VB string comparison treats Nothing as equal to String.Empty, so an unset number also
        ' skips the automatic call.
        If LLamarAutomaticamenteAlCargarFormulario AndAlso Me.sNumero <> String.Empty Then
            'Realizar llamada
            Me.uxPanelLlamadas.uxbtnLlamar.PerformClick()

        End If

    End Sub

End Class
