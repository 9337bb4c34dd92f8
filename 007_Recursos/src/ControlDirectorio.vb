' A user control that shows one directory entry as a name label, a number label, a folder icon and
' a plus icon. Hovering over the control or any of its parts highlights it. A left click on any of
' them raises ExpandirContraer with the control as sender, and the listener then decides how to
' expand or collapse it. The tooltip is created on the first Nombre assignment and is released
' when the control is disposed.
Option Compare Binary
Option Explicit On
Option Strict On

Public Class ControlDirectorio

#Region " - - - - - - Variables privadas - - - - - - "

    Private iIdArchivo As Integer
    Private sRutaDestino As String
    Private iIdTipoArchivo As Integer
    Private sNombreDocumento As String
    ''' <summary>
    ''' This is the same flag that Expandido exposes. Nothing in this class reads it or changes the
    ''' display from it.
    ''' </summary>
    Public bExpandido As Boolean = False
    Private toolTip1 As ToolTip

#End Region

#Region " - - - - - - Constructores - - - - - - "
    Sub New()

        ' Llamada necesaria para inicializar el Control.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

#End Region

#Region " - - - - - - Eventos - - - - - - "
    Public Event ExpandirContraer(ByVal sender As Object)

#End Region

#Region " - - - - - - Public Properties - - - - - - "
    Public Property Nombre() As String
        Get
            Return uxlblNombre.Text
        End Get
        Set(ByVal value As String)
            uxlblNombre.Text = value
            ' The tooltip is created only once, so later assignments reuse it and only replace its
            ' text.
            If toolTip1 Is Nothing Then toolTip1 = New ToolTip
            toolTip1.ShowAlways = False
            toolTip1.SetToolTip(uxlblNombre, value)
            sNombreDocumento = value
        End Set
    End Property

    Public Property Numero() As String
        Get
            Return uxlblNumero.Text
        End Get
        Set(ByVal value As String)
            uxlblNumero.Text = value
        End Set
    End Property

    Public Property IdTipoArchivo() As Integer
        Get
            Return iIdTipoArchivo
        End Get
        Set(ByVal value As Integer)
            iIdTipoArchivo = value
        End Set
    End Property

    Public Property Expandido() As Boolean
        Get
            Return bExpandido
        End Get
        Set(ByVal value As Boolean)
            bExpandido = value
        End Set
    End Property

#End Region

#Region " - - - - - - Public Functions - - - - - - "
    Public Sub InitializeComponent(ByVal idArchivo As Integer)
        Try
            iIdArchivo = idArchivo


        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

#End Region

#Region " - - - - - - Private Methods - - - - - - "

    Private Sub ControlArchivo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Any exception, such as a resource that is not a Bitmap, is logged and the control
            ' still loads.
            uxPictureBoxIcono.Image = CType(GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Bitmap)
            uxPictureBoxBola.Image = CType(GLOBAL_ResourceManager.GetObject("Mas16"), Bitmap)


        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Moving onto a child raises the control's own MouseLeave. Handling each child's MouseEnter
    ''' puts the highlight back, so it stays on across the whole control.
    ''' </summary>
    Private Sub ControlArchivo_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter, uxlblNombre.MouseEnter, uxlblNumero.MouseEnter, uxPictureBoxIcono.MouseEnter, uxPictureBoxBola.MouseEnter
        Me.BackColor = Color.SandyBrown
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ControlArchivo_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave, uxlblNombre.MouseLeave, uxlblNumero.MouseLeave, uxPictureBoxIcono.MouseLeave, uxPictureBoxBola.MouseLeave
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Every child is wired to this handler, so a left click anywhere on the entry counts, while
    ''' other buttons are ignored.
    ''' </summary>
    Private Sub ControlArchivo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, uxlblNombre.MouseClick, uxlblNumero.MouseClick, uxPictureBoxIcono.MouseClick, uxPictureBoxBola.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            RaiseEvent ExpandirContraer(Me)
        End If

    End Sub

    ''' <summary>
    ''' Despite the name, passing True shows the plus icon and passing False hides it.
    ''' </summary>
    Private Sub OcultaPictureBox(ByVal visible As Boolean)
        uxPictureBoxBola.Visible = visible

    End Sub

    Private Sub ControlDirectorio_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' The tooltip was created in code rather than placed in the designer's components, so it
        ' is disposed here.
        If toolTip1 IsNot Nothing Then toolTip1.Dispose()
    End Sub

#End Region

End Class
