''' <summary>
''' Hosts a WebBrowser control with a toolbar of back, forward, refresh, stop and home buttons and
''' an address box. An address reaches the browser through Navegar, either when Enter is pressed in
''' the box or from the overload of ShowDialog. After every completed navigation, the browser's
''' resulting URL is written back into the box. The three fields carry the address given to
''' ShowDialog over to the Shown handler, which navigates there at most once. Browser calls sit in
''' Try blocks with empty Catch blocks, so a failed call leaves the form as it was.
''' </summary>
Public Class NavegadorForm
    Inherits Comun.ControlUX.GalvaraForm

    Dim sDireccionInicial As String
    Dim bMostrarDireccionInicial As Boolean
    ''' <summary>
    ''' Set once the initial address has been navigated, so that a later Shown event does not
    ''' navigate to it again.
    ''' </summary>
    Dim bDireccionInicialMostrada As Boolean

#Region " Propiedades "

    <System.ComponentModel.Browsable(True) _
     , System.ComponentModel.Category("Varios (otros)") _
     , ComponentModel.Description("Obtiene o establece si se mostrará la barra de navegación.")> _
     Public Property MostrarBarraNavegacion() As Boolean
        Get
            ' This visibility also decides whether Load sends the browser to its home page.
            Return uxToolStripContainer.TopToolStripPanel.Visible
        End Get
        Set(ByVal value As Boolean)
            uxToolStripContainer.TopToolStripPanel.Visible = value
            Exit Property
        End Set
    End Property
    <System.ComponentModel.Browsable(True) _
     , System.ComponentModel.Category("Varios (otros)") _
     , ComponentModel.Description("Obtiene el objeto navegador asignado a este formulario.")> _
     Public ReadOnly Property WebBrowser() As System.Windows.Forms.WebBrowser
        Get
            Return uxWebBrowser
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Only when GLOBAL_TiempoDiseno is False does this switch to the AppStarting cursor and
    ''' suspend layout; ProvocarBeforeLoad is called either way.
    ''' </summary>
    Public Overrides Sub GalvaraForm_Load(ByVal sender As Object, ByVal e As EventArgs)

        If GLOBAL_TiempoDiseno = False Then
            Me.Cursor = Cursors.AppStarting
            Me.SuspendLayout()
        End If

        Me.ProvocarBeforeLoad()

    End Sub

    Private Sub NavegadorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Comun.ControlUX.AplicaEstilosPersonalizados(Me)

            Me.uxToolStripButtonAdelante.Image = GLOBAL_ResourceManager.GetObject("Siguiente16")
            Me.uxToolStripButtonAtras.Image = GLOBAL_ResourceManager.GetObject("Anterior16")
            Me.uxToolStripButtonDetener.Image = GLOBAL_ResourceManager.GetObject("Stop16")
            Me.uxToolStripButtonInicio.Image = GLOBAL_ResourceManager.GetObject("CasaVerde16")
            Me.uxToolStripButtonRefrescar.Image = GLOBAL_ResourceManager.GetObject("Refrescar16")

            ' With the bar hidden, the browser stays empty until Navegar is called. With the bar
            ' shown and an address passed to ShowDialog, Load goes home first, because Load runs
            ' before Shown, and then Shown replaces that page with the given address.
            If Me.uxToolStripContainer.TopToolStripPanel.Visible = True Then
                Me.uxWebBrowser.GoHome()
            End If

        Catch ex As Exception

        End Try

    End Sub

#Region " Toolstrip "

    Private Sub uxToolStripButtonAtras_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonAtras.Click

        Try
            Me.uxWebBrowser.GoBack()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub uxToolStripButtonAdelante_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonAdelante.Click

        Try
            Me.uxWebBrowser.GoForward()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub uxToolStripButtonRefrescar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonRefrescar.Click

        Try
            Me.uxWebBrowser.Refresh()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub uxToolStripButtonDetener_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonDetener.Click

        Try
            Me.uxWebBrowser.Stop()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub uxToolStripButtonInicio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonInicio.Click

        Try
            Me.uxWebBrowser.GoHome()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub uxToolStripTextBoxDireccion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxToolStripTextBoxDireccion.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' The text is passed exactly as typed, and any exception from Navigate is ignored
            ' inside Navegar.
            Me.Navegar(Me.uxToolStripTextBoxDireccion.Text)

        End If

    End Sub

    Private Sub uxWebBrowser_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles uxWebBrowser.Navigated
        ' This keeps the box in step with the page actually shown, including pages reached by
        ' redirects or by the back, forward and home buttons.
        Me.uxToolStripTextBoxDireccion.Text = e.Url.AbsoluteUri
    End Sub

#End Region

    Public Sub Navegar(ByVal direccion As String)
        Try
            Me.uxWebBrowser.Navigate(direccion)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Only the address and the flag are recorded here; the navigation itself waits for the Shown
    ''' event.
    ''' </summary>
    Public Overloads Function ShowDialog(ByRef direccion As String) As System.Windows.Forms.DialogResult

        Me.bMostrarDireccionInicial = True
        Me.sDireccionInicial = direccion

        Return MyBase.ShowDialog()

    End Function

    Private Sub NavegadorForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Navegamos a la dirección inicial, si es que hay.

        If Me.bMostrarDireccionInicial = True AndAlso Me.bDireccionInicialMostrada = False Then

            Me.Navegar(Me.sDireccionInicial)
            Me.bDireccionInicialMostrada = True

        End If

    End Sub


End Class
