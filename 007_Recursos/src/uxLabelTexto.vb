''' <summary>
''' Wraps a labelled text box, exposing the inner TextBoxI, passing the spell-check setting down to
''' it, and re-raising its TextChanged event.
''' </summary>
<System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxLabelTexto
    Inherits uxLabel
    ''' <summary>
    ''' This declaration hides the TextChanged inherited from the base control, and handlers receive
    ''' the inner text box as sender.
    ''' </summary>
    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    Private bUtilizarCorrectorOrtografico As Boolean

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ControlEnlazado = txtNumero
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("Permite Acceder al combo del control"), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Textbox() As TextBoxI
        Get
            Return txtnumero
        End Get
        Set(ByVal Value As TextBoxI)
            txtnumero = Value
        End Set
    End Property
    <ComponentModel.Browsable(True), _
    ComponentModel.DefaultValue(False), _
    ComponentModel.Description("Obtiene o establece si el control utilizará el corrector ortográfico.")> _
    Public Property UtilizarCorrectorOrtografico() As Boolean
        Get
            Return bUtilizarCorrectorOrtografico
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored here and pushed to the inner box, but the getter returns only the
            ' stored copy, so a later change made directly on the inner box is not reflected.
            bUtilizarCorrectorOrtografico = Value
            txtnumero.UtilizarCorrectorOrtografico = Value
        End Set
    End Property
    Private Sub txtnumero_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnumero.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub
End Class
