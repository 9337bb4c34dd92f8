''' <summary>
''' Shows an error or question dialog that the caller sets up through its properties before showing
''' it: an image resource name, an optional message, optional detail text and two mode flags. On
''' load, the dialog fills in the message and hides the details button when there is no detail text.
''' When Validacion is set, it opens the details straight away. In Sugerencia mode, it becomes a
''' Yes/No question by relabelling and moving the buttons. After the form closes, the caller reads
''' Guardar, which the Yes button sets to True and the No button sets to False, but only in
''' Sugerencia mode.
''' </summary>
Public Class ControlErroresVisualizadorForm : Inherits Recursos.Comun.ControlUX.GalvaraForm
#Region "Propiedades"
    Private _MensajeAdicional As String
    Public Property MensajeAdicional() As String
        Get
            Return _MensajeAdicional
        End Get
        Set(ByVal value As String)
            _MensajeAdicional = value
        End Set
    End Property


    Private _Detalles As String
    Public Property Detalles() As String
        Get
            Return _Detalles
        End Get
        Set(ByVal value As String)
            _Detalles = value
        End Set
    End Property


    ''' <summary>
    ''' Key looked up in GLOBAL_ResourceManager when the form loads, so it must be set before the
    ''' form is shown.
    ''' </summary>
    Private _Imagen As String = "_Stop"

    Public Property Imagen() As String
        Get
            Return _Imagen
        End Get
        Set(ByVal value As String)
            _Imagen = value
        End Set
    End Property

    Private _Validacion As Boolean = False
    Public Property Validacion() As Boolean
        Get
            Return _Validacion
        End Get
        Set(ByVal value As Boolean)
            _Validacion = value
        End Set
    End Property
    Private _Sugerencia As Boolean = False
    Public Property Sugerencia() As Boolean
        Get
            Return _Sugerencia
        End Get
        Set(ByVal value As Boolean)
            _Sugerencia = value
        End Set
    End Property
    ''' <summary>
    ''' Stays False unless Yes is pressed in Sugerencia mode or the caller sets it.
    ''' </summary>
    Private _Guardar As Boolean = False

    Public Property Guardar() As Boolean
        Get
            Return _Guardar
        End Get
        Set(ByVal value As Boolean)
            _Guardar = value
        End Set
    End Property
#End Region
    Private Sub ControlErroresVisualizadorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.uxpckImagen.Image = CType(GLOBAL_ResourceManager.GetObject(Imagen), Image)

        ' In VB, Nothing compares equal to String.Empty, so an unset message also falls back to
        ' the default text.
        If Me.MensajeAdicional <> String.Empty Then
            Me.uxlblMensaje.Text = Me.MensajeAdicional
        Else
            Me.uxlblMensaje.Text = "Atención, se ha producido un error."
        End If
        Comun.ControlUX.CargaIconos(Me)
        Comun.ControlUX.AplicaEstilosPersonalizados(Me)
        ' Runs after the styling calls so the picture box matches the form's final back colour.
        Me.uxpckImagen.BackColor = Me.BackColor
        If Me.Detalles = String.Empty Then
            Me.uxbtnVerDetalles.Visible = False
        End If
        ' Calls the click handler directly to expand the details, which works because the form
        ' starts collapsed at height 120.
        If Me.Validacion AndAlso Me.Detalles <> String.Empty Then _
            Me.uxbtnVerDetalles_Click(Nothing, Nothing)
        If Me.Sugerencia Then
            Me.uxbtnAceptar.Text = "Sí"
            Me.uxbtnNo.Visible = True
            ' The order matters, because each button takes the previous one's location before that
            ' location is overwritten; the details button then goes to the fixed point (153, 63).
            Me.uxbtnNo.Location = Me.uxbtnAceptar.Location
            Me.uxbtnAceptar.Location = Me.uxbtnVerDetalles.Location
            Me.uxbtnVerDetalles.Location = New System.Drawing.Point(153, 63)
        End If
    End Sub

    Private Sub uxbtnVerDetalles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnVerDetalles.Click
        ' Only a height of exactly 120 counts as collapsed, and any other height collapses back to
        ' 120. Expanding reloads the detail text and puts the caret at the start.
        If Me.Height = 120 Then
            Me.Height = 230
            Me.uxtxtDetalles.Valor = Me.Detalles
            Me.uxtxtDetalles.TextBox.SelectionStart = 0
            Me.uxtxtDetalles.TextBox.SelectionLength = 0
            Me.uxbtnVerDetalles.Text = "Detalles <<"
        Else
            Me.uxbtnVerDetalles.Text = "Detalles >>"
            Me.Height = 120
        End If
    End Sub

    Private Sub uxbtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAceptar.Click
        Try
            ' Guardar is set before Close, so a caller that reads it after the dialog returns sees
            ' the answer.
            If Me.Sugerencia Then _
            Me.Guardar = True
            Me.Close()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnNo.Click
        Try
            If Me.Sugerencia Then _
                       Me.Guardar = False
            Me.Close()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
