' Shows the progress of one file transfer as a user control: a progress bar, labels for name,
' size, start and end, and an arrow whose image depends on the transfer direction. The host sets
' the state through Estado, and the pause and stop buttons change it, calling back into the
' assigned GestorArchivos to start the copy again. Once Estado is Finalizado the local file can be
' opened, and once Fin has been set a right-click menu offers opening the file or showing it in
' its folder. GestorArchivos must be assigned before the first paint, because the Paint handler
' reads its Tipo.
Imports Recursos.Comun

Public Class ProgresoTransferencia

#Region "Declaraciones"

    Public Enum enumEstado
        Procesando
        Finalizado
        Cancelado
        Pausado
        Parado
    End Enum

    ''' <summary>
    ''' Decides what each button does, and opening the file is refused unless it is Finalizado; the
    ''' host and the pause/stop handlers both write it.
    ''' </summary>
    Private myEstado As enumEstado
    Private bSubir As Boolean
    Private iEstado As Integer
    Private sOrigen As String
    Private sDestino As String
    Private enumTipo As TipoModoGuardado
    Private sNombreArchivo As String
    ''' <summary>
    ''' Set only by the Fin setter and checked only for the right-click menu; it is independent of
    ''' myEstado, so the menu can appear while opening is still refused.
    ''' </summary>
    Private bFinalizado As Boolean
    Private bEliminarCarpetaCotenederoArchivoOrigen As Boolean
    Private iIdArchivo As Integer
    Private sTamañoArchivo As String
    Private sInicio As String
    Private sFin As String
    ''' <summary>
    ''' Byte index supplied by the host and passed to GestorArchivos.IndiceByteReanudar when
    ''' resuming from a pause.
    ''' </summary>
    Private iIndiceBytePausado As Integer
    Private myGestorArchivos As GestorArchivos

#End Region

#Region "Propiedades"

    Public Property IdArchivo() As Integer
        Get
            Return iIdArchivo
        End Get
        Set(ByVal value As Integer)
            iIdArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Stores its own value only; the pause and stop logic reads GestorArchivos.Tipo, not this
    ''' property.
    ''' </summary>
    Public Property Tipo() As TipoModoGuardado
        Get
            Return enumTipo
        End Get
        Set(ByVal value As TipoModoGuardado)
            enumTipo = value
        End Set
    End Property

    Public Property Origen() As String
        Get
            Return sOrigen
        End Get
        Set(ByVal value As String)
            sOrigen = value
        End Set
    End Property

    Public Property Destino() As String
        Get
            Return sDestino
        End Get
        Set(ByVal value As String)
            sDestino = value
        End Set
    End Property

    Public Property Subir() As Boolean
        Get
            Return bSubir
        End Get
        Set(ByVal value As Boolean)
            ' Besides the arrow image, this flag decides which path is the local file to open or
            ' show: Origen when uploading, Destino otherwise.
            bSubir = value
            If bSubir Then
                uxPictureBoxFlecha.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("ArribaRojo"), Image)
            Else
                uxPictureBoxFlecha.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Abajo"), Image)
            End If

        End Set
    End Property

    Public Property NombreArchivo() As String
        Get
            Return sNombreArchivo
        End Get
        Set(ByVal value As String)
            sNombreArchivo = value
            ' Shows only the text after the last backslash, e.g. "C:\datos\informe.pdf" gives
            ' InStrRev = 9 and Mid from 10 = "informe.pdf"; with no backslash InStrRev is 0 and
            ' the whole string is shown.
            uxlblNombre.Text = Mid(sNombreArchivo, InStrRev(sNombreArchivo, "\") + 1)

        End Set
    End Property

    Public Property TamañoArchivo() As String
        Get
            Return sTamañoArchivo
        End Get
        Set(ByVal value As String)
            ' Only the label is written; sTamañoArchivo follows through uxlblTamaño_TextChanged,
            ' so the getter returns the last text the label took.
            uxlblTamaño.Text = value
        End Set
    End Property

    Public Property Inicio() As String
        Get
            Return sInicio
        End Get
        Set(ByVal value As String)
            ' As with TamañoArchivo, sInicio is filled by the label's TextChanged handler, not
            ' here.
            uxlblInicio.Text = value
        End Set
    End Property

    Public Property Fin() As String
        Get
            Return sFin
        End Get
        Set(ByVal value As String)
            ' sFin is updated through uxlblFin_TextChanged; this setter also marks the transfer as
            ' finished for the context menu, whatever value is passed, without changing Estado.
            uxlblFin.Text = value
            bFinalizado = True
        End Set
    End Property

    Public Property Estado() As enumEstado
        Get
            Return myEstado
        End Get
        Set(ByVal value As enumEstado)
            myEstado = value
        End Set
    End Property

    Public Property PorcentajeProgreso() As Integer
        Get
            Return uxProgressBar.Value
        End Get
        Set(ByVal value As Integer)
            ' ProgressBar.Value throws ArgumentOutOfRangeException for values outside
            ' Minimum..Maximum, so callers must keep to that range.
            uxProgressBar.Value = value
        End Set
    End Property

    Public Property PictureBoxIcono() As PictureBox
        Get
            Return uxPictureBoxIcono
        End Get
        Set(ByVal value As PictureBox)
            ' The box is bound with Handles, so assigning a new PictureBox moves both MouseDown
            ' handlers to it.
            uxPictureBoxIcono = value
        End Set
    End Property

    Public Property Icono() As Image
        Get
            Return uxPictureBoxIcono.Image
        End Get
        Set(ByVal value As Image)
            uxPictureBoxIcono.Image = value
        End Set
    End Property

    Public Property IndiceBytePausado() As Integer
        Get
            Return iIndiceBytePausado
        End Get
        Set(ByVal value As Integer)
            iIndiceBytePausado = value
        End Set
    End Property

    Public Property GestorArchivos() As GestorArchivos
        Get
            Return myGestorArchivos
        End Get
        Set(ByVal value As GestorArchivos)
            myGestorArchivos = value
        End Set
    End Property

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Handles the left button only; the same MouseDown is also handled by
    ''' ProgresoTransferencia_MouseDown for the right-button menu.
    ''' </summary>
    Private Sub uxPictureBoxIcono_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxPictureBoxIcono.MouseDown
        Dim oProceso As New Process
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If Me.myEstado <> enumEstado.Finalizado Then
                    MsgBox("Para abrir el archivo debe finalizarse la transferencia.", MsgBoxStyle.Information)
                Else
                    Dim sRuta As String
                    If Me.Subir Then
                        sRuta = Me.sOrigen
                    Else
                        sRuta = Me.sDestino
                    End If

                    ' The path chosen here follows Subir: the source for uploads, the destination
                    ' for downloads.
                    oProceso.StartInfo.FileName = sRuta
                    WindowsAPI.PrepararAperturaConProgramaAsociado(oProceso.StartInfo)
                    oProceso.Start()
                End If
            End If

        Catch ex As Exception
            Call ControlErrores.LogModulo(ex)
        Finally
            ' Disposing releases only the Process object, not the program it started, and Finally
            ' runs it on the refusal path too.
            oProceso.Dispose()
        End Try

    End Sub

    Private Sub uxToolStripMenuItemAbrirArchivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAbrirArchivo.Click, uxLinkLabelAbrir.Click
        Try
            Dim oProceso As New Process

            ' Same rule as a left click on the icon: nothing is started until Estado is
            ' Finalizado.
            If Me.myEstado <> enumEstado.Finalizado Then
                MsgBox("Para abrir el archivo debe finalizarse la transferencia.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If bSubir Then
                oProceso.StartInfo.FileName = sOrigen
            Else
                oProceso.StartInfo.FileName = sDestino
            End If
            oProceso.EnableRaisingEvents = True
            WindowsAPI.PrepararAperturaConProgramaAsociado(oProceso.StartInfo)
            oProceso.Start()
            ' Dispose right after Start releases this object's resources; the opened program keeps
            ' running.
            oProceso.Dispose()

        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemAbrirCarpetaDestino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAbrirCarpetaDestino.Click, uxLinkLabelMostrarCarpeta.Click
        Try
            If bSubir Then
                ' "/select," makes Explorer open the containing folder with the file highlighted;
                ' the quotes keep a path with spaces as one argument.
                Shell("Explorer /select,""" & sOrigen & """", AppWinStyle.NormalFocus)
            Else
                Shell("Explorer /select,""" & sDestino & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub ProgresoTransferencia_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxPictureBoxIcono.MouseDown, uxPictureBoxLinea.MouseDown, uxPictureBoxFlecha.MouseDown, uxlblFin.MouseDown, uxlblInicio.MouseDown, uxlblNombre.MouseDown, uxlblTamaño.MouseDown, uxProgressBar.MouseDown, MyBase.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If bFinalizado Then
                    ' The point is in the clicked control's own coordinates, which is what
                    ' Show(Control, Point) expects, so the menu opens under the cursor whichever
                    ' child was clicked.
                    Me.uxContextMenuStrip.Show(CType(sender, Control), New Point(e.X, e.Y))
                End If
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    Private Sub ProgresoTransferencia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.uxToolStripMenuItemAbrirArchivo.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("PresupuestoLupa16"), Bitmap)
            Me.uxToolStripMenuItemAbrirCarpetaDestino.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Bitmap)

            Me.uxbtnPausar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Pausar16"), Bitmap)
            Me.uxbtnCancelar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckNo16"), Bitmap)
            Me.uxbtnParar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Parar16"), Bitmap)

            Me.uxbtnPausar.BackColor = Color.Transparent
            Me.uxbtnCancelar.BackColor = Color.Transparent
            Me.uxbtnParar.BackColor = Color.Transparent

            ' All three buttons start enabled; the Paint handler then disables Pausar on every
            ' repaint unless the gestor's Tipo is RutaDestino.
            Me.uxbtnPausar.Enabled = True
            Me.uxbtnCancelar.Enabled = True
            Me.uxbtnParar.Enabled = True

            ' Reapplies the file name label in case NombreArchivo was set before the control
            ' loaded.
            Me.uxlblNombre.Text = Mid(sNombreArchivo, InStrRev(sNombreArchivo, "\") + 1)

        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxlblFin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlblFin.TextChanged
        Me.sFin = uxlblFin.Text
    End Sub

    Private Sub uxlblInicio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlblInicio.TextChanged
        Me.sInicio = uxlblInicio.Text
    End Sub

    Private Sub uxlblTamaño_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlblTamaño.TextChanged
        Me.sTamañoArchivo = uxlblTamaño.Text
    End Sub

    Private Sub uxbtnPausar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnPausar.Click
        Try
            ' Toggles between Procesando and Pausado; Parado has no case and, like Finalizado and
            ' Cancelado, does nothing.
            Select Case Me.myEstado
                Case enumEstado.Procesando
                    Me.myEstado = enumEstado.Pausado
                    Me.uxbtnPausar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Resumir16"), Bitmap)
                    ' Stopping is blocked while paused, so a paused transfer can only be resumed
                    ' or cancelled.
                    Me.uxbtnParar.Enabled = False
                Case enumEstado.Pausado
                    ' The resume index must be set before InicializarCopia, which is then called
                    ' to continue the copy.
                    Me.myGestorArchivos.IndiceByteReanudar = Me.iIndiceBytePausado
                    Me.myGestorArchivos.InicializarCopia()
                    Me.myEstado = enumEstado.Procesando
                    Me.uxbtnPausar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Pausar16"), Bitmap)
                    Me.uxbtnParar.Enabled = True
                Case enumEstado.Finalizado
                    'No hacer nada
                Case enumEstado.Cancelado
                    'No hacer nada
            End Select
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnParar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnParar.Click
        Try
            Select Case Me.myEstado
                Case enumEstado.Procesando
                    Me.myEstado = enumEstado.Parado
                    Me.uxbtnParar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Resumir16"), Bitmap)
                    ' A stop clears the bar, and Pausar stays disabled until the transfer is
                    ' restarted.
                    Me.uxProgressBar.Value = 0
                    Me.uxbtnPausar.Enabled = False
                Case enumEstado.Parado
                    ' Unlike resuming from a pause, which hands over the saved byte index, a
                    ' restart after a stop hands -1.
                    Me.myGestorArchivos.IndiceByteReanudar = -1
                    Me.myGestorArchivos.InicializarCopia()
                    Me.myEstado = enumEstado.Procesando
                    Me.uxbtnParar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Parar16"), Bitmap)
                    ' Pausar is re-enabled only for RutaDestino, the same rule the Paint handler
                    ' enforces.
                    If Me.myGestorArchivos.Tipo = TipoModoGuardado.RutaDestino Then
                        Me.uxbtnPausar.Enabled = True
                    End If
                Case enumEstado.Finalizado
                    'No hacer nada
                Case enumEstado.Cancelado
                    'No hacer nada
                Case enumEstado.Pausado
                    'No hacer nada
            End Select
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnCancelar.Click
        Try
            If MsgBox("¿Desea cancelar y eliminar la transferencia?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' This handler leaves Estado unchanged; any change of state after cancelling must
                ' come from outside through the Estado property.
                Me.myGestorArchivos.Cancelar()
            End If

        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub ProgresoTransferencia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on every repaint and dereferences myGestorArchivos outside any Try, so a Nothing
        ' gestor raises NullReferenceException here.
        If Me.myGestorArchivos.Tipo <> TipoModoGuardado.RutaDestino Then
            Me.uxbtnPausar.Enabled = False
        End If
    End Sub

#End Region

End Class
