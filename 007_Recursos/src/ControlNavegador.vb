' Hosts an embedded web browser with a toolbar of back, forward, reload, stop and home buttons and
' an editable address box. The constructor reads the default address once. Load sets each button's
' image, puts the default address in the box and navigates. Every navigation goes through Acceder,
' which loads whatever the box currently holds. A field shared by the address box's click and
' leave handlers makes clicks toggle between selecting all the text and clearing the selection.
Imports Recursos.Comun

Public Class ControlNavegador
    ''' <summary>
    ''' True only after a click selected all the address text; a second click or leaving the box
    ''' resets it.
    ''' </summary>
    Dim bDireccionURLSeleccionada As Boolean = False
    Dim sDireccionURLPorDefecto As String
    Public Sub New()
        MyBase.New()
        Try
            'Llamada necesaria para el diseñador.
            InitializeComponent()

            ' The default address comes from the general configuration row, and the fixed address
            ' below is used when no row is returned or its address field is empty.
            Dim drConfiguracionGeneral As DataRow = Datos.SelectRegistro("up_pnlct_ConfiguracionGeneral_Select")
            If Not drConfiguracionGeneral Is Nothing Then
                sDireccionURLPorDefecto = Datos.IsNullOrNothingOrEmpty(drConfiguracionGeneral.Item("URLNavegador"), "http://www.google.com")
            Else
                sDireccionURLPorDefecto = "http://www.google.com"
            End If

            Me.Cursor = Cursors.Default

        Catch ex As System.Exception
            ' If the lookup throws, the error is logged and sDireccionURLPorDefecto stays Nothing,
            ' and that is what Load and the home button then put in the address box.
            Call ControlErrores.LogModulo(ex)
        End Try
    End Sub
    Private Sub ControlNavegador_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each image is looked up in the shared resource manager by the button's own text, and a
        ' button with Nothing text is looked up under an empty name.
        uxtsbAdelante.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(uxtsbAdelante.Text, String.Empty))
        uxtsbAtras.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(uxtsbAtras.Text, String.Empty))
        uxtsbCancelar.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(uxtsbCancelar.Text, String.Empty))
        uxtsbInicio.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(uxtsbInicio.Text, String.Empty))
        uxtsbRecargar.Image = Declaraciones.GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing(uxtsbRecargar.Text, String.Empty))
        uxtsTexto.Text = sDireccionURLPorDefecto
        ' Navigation starts on load even if the default address is empty, unlike the Enter key
        ' path, which skips an empty box.
        Acceder()
    End Sub

    Private Sub uxtsbAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbAtras.Click
        Me.uxwbNavegador.GoBack()
    End Sub

    Private Sub uxtsbAdelante_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbAdelante.Click
        Me.uxwbNavegador.GoForward()
    End Sub

    Private Sub uxtsbRecargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbRecargar.Click
        Me.uxwbNavegador.Refresh()
    End Sub

    Private Sub uxtsbInicio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbInicio.Click
        Me.uxtsTexto.Text = sDireccionURLPorDefecto
        Acceder()
    End Sub

    Private Sub uxtsbCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsbCancelar.Click
        Me.uxwbNavegador.Stop()
    End Sub
    Private Sub uxtsTexto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsTexto.Click
        ' The first click selects the whole address so a new one can be typed over it, and the
        ' next click clears the selection.
        If (Not bDireccionURLSeleccionada) Then
            uxtsTexto.SelectionStart = 0
            uxtsTexto.SelectionLength = uxtsTexto.TextLength
            uxtsTexto.SelectAll()
            bDireccionURLSeleccionada = True
        Else
            uxtsTexto.SelectionLength = 0
            bDireccionURLSeleccionada = False
        End If
    End Sub

    Private Sub uxtsTexto_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtsTexto.Leave
        uxtsTexto.SelectionLength = 0
        bDireccionURLSeleccionada = False
    End Sub

    Private Sub uxtsTexto_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtsTexto.KeyUp
        ' Any other key, or Enter in an empty box, does not navigate.
        If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso Me.uxtsTexto.Text <> "" Then
            Acceder()
        End If
    End Sub

    ''' <summary>
    ''' Navigates to the box text exactly as typed, with no checking, for load, home and Enter
    ''' alike.
    ''' </summary>
    Public Sub Acceder()
        Me.uxwbNavegador.Navigate(Me.uxtsTexto.Text)
    End Sub

End Class
