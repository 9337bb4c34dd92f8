''' <summary>
''' Shows a map page in the inherited browser and lets the user pick a point, handing back its
''' latitude and longitude as strings through Latitud, Longitud, Aceptado and the AsignarPulsado
''' event. The parameterless constructor only adds the Asignar button. The (web, textoBuscar)
''' constructor also hides the address box and adds a search box, a search button and Enter-key
''' handling, all of which call Buscar. Buscar appends the encoded address to the base URL in sWeb
''' and navigates uxWebBrowser. Asignar reads two hidden fields from the loaded page, so it works
''' only after a page containing uxHiddenFieldLatitud and uxHiddenFieldLongitud has loaded.
''' </summary>
Public Class LocalizadorForm
    Inherits Recursos.NavegadorForm
    Private WithEvents myToolStripButtonAsignar As New ToolStripButton
    Private WithEvents myToolStripButtonBuscar As New ToolStripButton
    Dim sLatitud, sLongitud As String
    Public myTextBoxLatitud, myTextBoxLongitud As TextBoxI
    Public Event AsignarPulsado()
    ''' <summary>
    ''' Stays False unless the Asignar handler completes, which tells a chosen point apart from any
    ''' other way of closing.
    ''' </summary>
    Private bAceptado As Boolean
    Dim WithEvents myTextBoxBuscar As New ToolStripTextBox
    Dim sWeb As String
    Public Property Aceptado() As Boolean
        Get
            Return bAceptado
        End Get
        Set(ByVal value As Boolean)
            bAceptado = value
        End Set
    End Property
    Public Property Latitud() As String
        Get
            Return sLatitud
        End Get
        Set(ByVal Value As String)
            sLatitud = Value
        End Set
    End Property
    Public Property Longitud() As String
        Get
            Return sLongitud
        End Get
        Set(ByVal Value As String)
            sLongitud = Value
        End Set
    End Property
    Public Sub New()
        ' Exceptions in either constructor are logged and swallowed, so a partly built form can
        ' still be returned.
        Try
            InitializeComponent()
            myToolStripButtonAsignar.Text = "Asignar"
            myToolStripButtonAsignar.ToolTipText = "Asignar"
            myToolStripButtonAsignar.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            myToolStripButtonAsignar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Anadir16"), System.Drawing.Image)

            Me.uxToolStripDatos.Items.Add(myToolStripButtonAsignar)
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Public Sub New(ByVal web As String, ByVal textoBuscar As String)
        Try
            InitializeComponent()
            uxToolStripTextBoxDireccion.Visible = False
            myToolStripButtonBuscar.Text = "Buscar"
            myToolStripButtonBuscar.ToolTipText = "Buscar"
            myToolStripButtonBuscar.DisplayStyle = ToolStripItemDisplayStyle.Image
            myToolStripButtonBuscar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Buscar16"), System.Drawing.Image)
            myToolStripButtonAsignar.Text = "Asignar"
            myToolStripButtonAsignar.ToolTipText = "Asignar"
            myToolStripButtonAsignar.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            myToolStripButtonAsignar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Anadir16"), System.Drawing.Image)

            myTextBoxBuscar.Text = textoBuscar
            sWeb = web
            myTextBoxBuscar.AutoSize = False
            myTextBoxBuscar.Width = 500
            uxToolStripDatos.Items.Add(myTextBoxBuscar)

            ' Enter in the search box runs the same search as the Buscar button.
            AddHandler myTextBoxBuscar.KeyDown, AddressOf myTextBoxDireccion_KeyDown
            uxToolStripDatos.Items.Add(myToolStripButtonBuscar)
            uxToolStripDatos.Items.Add(myToolStripButtonAsignar)
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub myToolStripButtonAsignar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonAsignar.Click
        Dim ex As Exception
        Try
            'asignar a los textBoxes del formulario llamador
            sLatitud = Replace( _
                WebBrowser.Document.GetElementById("uxHiddenFieldLatitud").GetAttribute("Value"), ".", ",")

            ' Each point is replaced by a comma, so a page value of 40.4168 is stored as
            ' "40,4168". If a hidden field is missing, the exception is logged, Aceptado stays
            ' False and the form stays open.
            sLongitud = Replace( _
                WebBrowser.Document.GetElementById("uxHiddenFieldLongitud").GetAttribute("Value"), ".", ",")
            bAceptado = True
            ' The event fires before Close, so handlers can read Latitud and Longitud while the
            ' form is still open.
            RaiseEvent AsignarPulsado()
            Close()
        Catch ex
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub myTextBoxDireccion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Buscar(myTextBoxBuscar.Text)
        End If
    End Sub
    Private Sub myToolStripButtonBuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myToolStripButtonBuscar.Click
        Dim ex As Exception
        Try
            Buscar(myTextBoxBuscar.Text)
        Catch ex
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Public Sub Buscar(ByVal direccion As String)
        ' Starts from a copy of sWeb, so each search begins again from the base URL.
        Dim sWebAux As String = sWeb
        Try
            'quito el numero
            direccion = Replace(direccion, "nº", " numero ")
            ' Only the text before the first "&" is URL-encoded; the rest is appended raw. For
            ' example, "Mayor nº 5&z=3" becomes "Mayor  numero  5&z=3" and appends
            ' "Mayor++numero++5&z=3".
            If InStr(direccion, "&") = 0 Then
                sWebAux = sWebAux & Web.HttpUtility.UrlEncode(Mid(direccion, 1))
            Else
                sWebAux = sWebAux & Web.HttpUtility.UrlEncode(Mid(direccion, 1, InStr(direccion, "&") - 1))
                sWebAux = sWebAux & Mid(direccion, InStr(direccion, "&"))

            End If
            ' Any failure here, including navigation, is swallowed without being logged, unlike in
            ' the click handlers.
            uxWebBrowser.Navigate(sWebAux)
        Catch
        End Try
    End Sub
End Class
