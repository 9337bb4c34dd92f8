''' <summary>
''' Shows a side toolbar whose buttons uxtsbMenu, uxtsbCuadroMando, uxtsbMensajes and uxtsbAgenda
''' are visible only when the matching constructor flag is true. The constructor stores the flags,
''' sets button visibility and runs the Inicializar routine for each of the menu, cuadro mando and
''' mensajes flags that is set. The Load handler then assigns icons and, for the cuadro mando flag,
''' checks its button and shows the panel. That panel is a FondoPanelDeControlForm created once as
''' an MDI child of the main form, and MostrarOcultarPanelDeControl ties its visibility to the
''' button's Checked state. Each step logs exceptions through Comun.ControlErrores.LogModulo instead
''' of letting them propagate.
''' </summary>
Public Class BarraLateral

    Private bMostrarBotonMenu As Boolean
    Private bMostrarBotonCuadroMando As Boolean
    Private bMostrarBotonMensajes As Boolean
    Private bMostrarBotonAgenda As Boolean
    ''' <summary>
    ''' Created only when the cuadro mando flag is set and stays Nothing otherwise, so
    ''' MostrarOcultarPanelDeControl depends on InicializarPanelDeControl having run first.
    ''' </summary>
    Private myPanelDeControlForm As FondoPanelDeControlForm

    Public Sub New(Optional ByVal MostrarBotonMenu As Boolean = False, Optional ByVal MostrarBotonCuadroMando As Boolean = False, _
                   Optional ByVal MostrarBotonMensajes As Boolean = False, Optional ByVal MostrarBotonAgenda As Boolean = False)
        ' InitializeComponent must run first because the flags below are applied to the buttons it
        ' creates; a failure is logged and swallowed, so construction still completes.
        Try
            InitializeComponent()
            bMostrarBotonMenu = MostrarBotonMenu
            bMostrarBotonCuadroMando = MostrarBotonCuadroMando
            bMostrarBotonMensajes = MostrarBotonMensajes
            bMostrarBotonAgenda = MostrarBotonAgenda
            uxtsbMenu.Visible = bMostrarBotonMenu
            uxtsbCuadroMando.Visible = bMostrarBotonCuadroMando
            uxtsbMensajes.Visible = bMostrarBotonMensajes
            uxtsbAgenda.Visible = bMostrarBotonAgenda

            ' The agenda flag has no initializer and only controls its button's visibility.
            If bMostrarBotonMenu Then InicializarControlMenu()
            If bMostrarBotonCuadroMando Then InicializarPanelDeControl()
            If bMostrarBotonMensajes Then InicializarControlMensajes()

        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub

    Private Sub BarraFina_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Icons are looked up by name in GLOBAL_ResourceManager on every load.
            uxtsbMenu.Image = GLOBAL_ResourceManager.GetObject("CasaVerde16")
            uxtsbCuadroMando.Image = GLOBAL_ResourceManager.GetObject("Servicio16")
            uxtsbMensajes.Image = GLOBAL_ResourceManager.GetObject("Mail16")
            uxtsbAgenda.Image = GLOBAL_ResourceManager.GetObject("CalendarioAzul16")

            If bMostrarBotonMenu Then
            End If

            ' Checking the button before calling MostrarOcultarPanelDeControl makes the panel
            ' start visible; the earlier call from InicializarPanelDeControl used whatever Checked
            ' state the button had at construction.
            If bMostrarBotonCuadroMando Then
                uxtsbCuadroMando.Checked = True
                MostrarOcultarPanelDeControl()
            End If

            If bMostrarBotonMensajes Then
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub

    Private Sub uxtsbMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbMenu.Click

    End Sub

    ''' <summary>
    ''' Reads the button's current Checked state; this handler never changes Checked itself.
    ''' </summary>
    Private Sub uxtsbCuadroMando_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbCuadroMando.Click
        MostrarOcultarPanelDeControl()
    End Sub

    Private Sub uxtsbMensajes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbMensajes.Click
    End Sub

#Region "   Menu"
    Private Sub InicializarControlMenu()
        Try

        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub
#End Region

#Region "   Panel de Control"
    Private Sub InicializarPanelDeControl()
        Try
            myPanelDeControlForm = New FondoPanelDeControlForm
            ' Collapsing Panel1 leaves only Panel2 of the form's split container on screen.
            myPanelDeControlForm.uxSplitContainer.Panel1Collapsed = True
            myPanelDeControlForm.AgregarBotonVentana = False
            myPanelDeControlForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myPanelDeControlForm.Dock = DockStyle.Fill
            MostrarOcultarPanelDeControl()
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub

    Private Sub MostrarOcultarPanelDeControl()
        Try
            ' Visible follows Checked both ways; when shown, SendToBack keeps the form behind
            ' other MDI children, so open windows cover it.
            myPanelDeControlForm.Visible = uxtsbCuadroMando.Checked
            If uxtsbCuadroMando.Checked Then
                myPanelDeControlForm.Show()
                myPanelDeControlForm.SendToBack()
            End If
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub
#End Region

#Region "   Mensajes"
    Private Sub InicializarControlMensajes()
        Try

        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me, True)
        End Try
    End Sub
#End Region

    Private Sub uxtsbAgenda_Click(sender As Object, e As EventArgs) Handles uxtsbAgenda.Click

    End Sub
End Class
