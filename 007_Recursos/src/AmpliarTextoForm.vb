' Shows a piece of text in a larger box where it can be read or edited, and hands the edited text
' back to the caller. The caller sets Texto, and optionally SoloLectura,
' UtilizarControlOrtografico and MaxLength, before the form loads. On load the text is copied into
' the box and the toolbar buttons are wired to the case and selection helpers. Modificar writes
' the box back into Texto and closes; Salir closes without writing back.
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX

Public Class AmpliarTextoForm
    Inherits GalvaraForm
    Private myDataTable As DataTable
    ''' <summary>
    ''' Holds the caller's text. It is read into the box on load and overwritten only by Modificar,
    ''' so closing through Salir leaves Texto as the caller set it.
    ''' </summary>
    Private sTexto As String
    Private bSoloLectura As Boolean
    Private bUtilizarControlOrtografico As Boolean

#Region "Propiedades"

    Public Property Texto() As String
        Get
            Return sTexto
        End Get
        Set(ByVal Value As String)
            sTexto = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter updates the controls at once. Read-only locks the box and hides both Modificar
    ''' and the toolbar, which leaves no path for writing text back.
    ''' </summary>
    Public Property SoloLectura() As Boolean
        Get
            Return bSoloLectura
        End Get
        Set(ByVal Value As Boolean)
            bSoloLectura = Value
            uxtxtTextoAmpliar.Bloqueado = bSoloLectura
            uxbtnModificar.Visible = Not bSoloLectura
            uxToolStripGeneral.Visible = Not bSoloLectura
        End Set
    End Property

    Public Property UtilizarControlOrtografico As Boolean
        Get
            Return bUtilizarControlOrtografico
        End Get
        Set(ByVal value As Boolean)
            bUtilizarControlOrtografico = value
            uxtxtTextoAmpliar.UtilizarCorrectorOrtografico = bUtilizarControlOrtografico
        End Set
    End Property

    ''' <summary>
    ''' Delegates straight to the text box with no separate field, so the limit applies to typing
    ''' once the form is open.
    ''' </summary>
    Public Property MaxLength() As Integer
        Get
            Return uxtxtTextoAmpliar.MaxLength
        End Get
        Set(ByVal value As Integer)
            uxtxtTextoAmpliar.MaxLength = value
        End Set
    End Property
#End Region

#Region "Eventos"

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.AppStarting
            SuspendLayout()
            'Cargar iconos
            CargaIconosBarras(uxToolStripContainer.TopToolStripPanel)
            CargaIconos(Me)
            ControlarResolucion(Me)
            uxtxtTextoAmpliar.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
                        Or AnchorStyles.Left) _
                        Or AnchorStyles.Right, AnchorStyles)
            ' Handlers are added with AddHandler. Calling this method a second time would attach
            ' each handler again, and every button would then run twice per click.
            EstablecerManejadoresAcciones()
            'Establece el tamaño del Formulario a normal para resolver posibles descuadres
            Me.WindowState = FormWindowState.Normal
            uxtxtTextoAmpliar.Text = sTexto
            ResumeLayout()
            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Public Sub EstablecerManejadoresAcciones()
        Try
            AddHandler uxToolStripButtonBorrar.Click, AddressOf Borrar
            AddHandler uxToolStripButtonMayusculas.Click, AddressOf Mayusculas
            AddHandler uxToolStripButtonMinusculas.Click, AddressOf Minusculas
            AddHandler uxToolStripButtonPrimeraMayuscula.Click, AddressOf PrimeraMayuscula
            AddHandler uxToolStripButtonSeleccionarTodo.Click, AddressOf SeleccionarTodo
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnModificar.Click
        sTexto = uxtxtTextoAmpliar.Text
        Close()
    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Close()
    End Sub

    Private Sub Borrar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            uxtxtTextoAmpliar.Text = String.Empty
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Mayusculas(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Only the selected text is replaced. With nothing selected, an empty string is
            ' swapped for an empty one and the text stays the same.
            uxtxtTextoAmpliar.SelectedText = uxtxtTextoAmpliar.SelectedText.ToUpper
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Minusculas(ByVal sender As Object, ByVal e As EventArgs)
        Try
            uxtxtTextoAmpliar.SelectedText = uxtxtTextoAmpliar.SelectedText.ToLower
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub PrimeraMayuscula(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim sSelectedText As String = uxtxtTextoAmpliar.SelectedText
            ' The guard matters because Substring(0, 1) throws on an empty selection. For example,
            ' "hOLA mUNDO" becomes "H" & "ola mundo", which gives "Hola mundo".
            If sSelectedText.Length > 0 Then
                uxtxtTextoAmpliar.SelectedText = sSelectedText.Substring(0, 1).ToUpper & sSelectedText.Substring(1).ToLower
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub SeleccionarTodo(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Focus comes first so that the whole-text selection is visible and active in the box.
            uxtxtTextoAmpliar.Focus()
            uxtxtTextoAmpliar.SelectAll()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
