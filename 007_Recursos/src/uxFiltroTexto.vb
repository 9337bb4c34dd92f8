''' <summary>
''' Presents a single text box as an optional filter, forwarding Text, validation type, decimal
''' count and the spell-check setting to the inner TextBoxI. Valor and Valorentero read the box only
''' while the inherited check box is ticked; otherwise they return a type-dependent default. Ticking
''' the box calls ControlUX.CargaFiltro with the text box, and LeftFiltro shifts its left edge
''' without moving its right edge.
''' </summary>
<Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxFiltroTexto
    Inherits Recursos.uxFiltro

    Public Overrides Property Text() As String
        Get
            Return txtnumero.Text
        End Get
        Set(ByVal value As String)
            txtnumero.Text = value
        End Set
    End Property

    Public Property tipo() As TextBoxI.TipoDatos
        Get
            Return txtnumero.TipoDatosValidacion
        End Get
        Set(ByVal value As TextBoxI.TipoDatos)
            txtnumero.TipoDatosValidacion = value
        End Set
    End Property

    Public Property Enteros() As Byte
        Get
        End Get
        Set(ByVal value As Byte)
        End Set
    End Property

    Public Property Decimales() As Integer
        Get
            Return txtnumero.Decimales
        End Get
        Set(ByVal value As Integer)
            txtnumero.Decimales = value
        End Set
    End Property


    Public Property LeftFiltro() As Integer
        Get
            Return txtnumero.Left
        End Get
        Set(ByVal value As Integer)
            Me.SuspendLayout()
            ' Right-edge-preserving arithmetic: Left 70, Width 200 and a new Left of 90 gives
            ' Width 180.
            txtnumero.Width = txtnumero.Width - value + txtnumero.Left
            txtnumero.Left = value
            Me.ResumeLayout()
        End Set
    End Property
    Public ReadOnly Property Valor() As String
        Get
            If chk.Checked Then
                Return txtnumero.Text
            Else
                ' Unlike Valorentero, this ignores Devuelvenulo: an unchecked filter yields an
                ' empty string for character data and "0" for any other type.
                If txtnumero.TipoDatosValidacion = TextBoxI.TipoDatos.Caracter Then
                    Return ""
                Else
                    Return "0"
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property Valorentero() As Integer?
        Get
            If chk.Checked Then
                ' When the filter is checked but the type is not Entero, no Return runs and the
                ' property yields Nothing.
                If txtnumero.TipoDatosValidacion = TextBoxI.TipoDatos.Entero Then
                    ' CInt needs text that converts to an integer; an empty or non-numeric box
                    ' raises an exception here.
                    Return CInt(CType(txtnumero, TextBox).Text)
                End If
            Else
                If Devuelvenulo Then
                    Return Nothing
                Else
                    Return 0
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Content serialization lets the designer store the inner text box's own properties under this
    ''' control.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), System.ComponentModel.Description("Permite Acceder al Texto del control")> _
    Public Property Textobox() As TextBoxI
        Get
            Return txtnumero
        End Get
        Set(ByVal value As TextBoxI)
            txtnumero = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Description("Obtiene o establece si el cuadro de texto utilizará el corrector ortográfico.")> _
    Public Property UtilizarCorrectorOrtografico() As Boolean
        Get
            Return txtnumero.UtilizarCorrectorOrtografico
        End Get
        Set(value As Boolean)
            txtnumero.UtilizarCorrectorOrtografico = value
        End Set
    End Property

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        Recursos.Comun.ControlUX.CargaFiltro(chk, txtnumero)
    End Sub
    Public Sub New()
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        ' Added after InitializeComponent, which is where txtnumero is created.
        ControlesEnlazados.Add(Me.txtnumero)
    End Sub
End Class
