' A user control that shows one file transfer as a row. The row has the file name, size, start and
' end labels, a direction arrow, a progress bar, pause, stop and cancel buttons, and a context
' menu to open the file, its folder or a viewer. The caller sets Subir, NombreArchivo, Origen,
' Destino and TransferirArchivo, then pushes PorcentajeProgreso, Inicio and Fin as the transfer
' runs. The buttons move myEstado through a small state machine and call the TransferirArchivo
' object to resume or restart, so that object must be assigned before the control first paints or
' a button is used.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Recursos.Comun.ControlErrores

Public Class BarraProgresoTransferencia2

    ''' <summary>
    ''' States of the row. Pausado and Parado can return to Procesando through the buttons.
    ''' Finalizado is the only state in which the file can be opened.
    ''' </summary>
    Public Enum enumEstado
        Procesando
        Finalizado
        Cancelado
        Pausado
        Parado

    End Enum

#Region "Atributos"

    ''' <summary>
    ''' Changed by the pause and stop buttons and by the Estado property. The open and viewer
    ''' actions refuse to run unless it is Finalizado.
    ''' </summary>
    Private myEstado As enumEstado

    Private bSubir As Boolean
    Private iEstado As Integer
    Private sOrigen As String
    Private sDestino As String
    Private enumTipo As TipoModoGuardado
    Private sNombreArchivo As String
    ''' <summary>
    ''' Set only by the Fin setter and never cleared. It decides whether a right click shows the
    ''' context menu.
    ''' </summary>
    Private bFinalizado As Boolean
    Private bEliminarCarpetaCotenederoArchivoOrigen As Boolean
    Private iIdArchivo As Integer
    Private sTamañoArchivo As String
    Private sInicio As String
    Private sFin As String
    ''' <summary>
    ''' Byte position kept while paused. It is handed to TransferirArchivo.IndiceByteReanudar when
    ''' the pause button resumes.
    ''' </summary>
    Private iIndiceBytePausado As Integer
    Private myTransferirArchivo As TransferirArchivo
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


    ''' <summary>
    ''' Besides storing the direction, this chooses which path is the local file everywhere else:
    ''' Origen when uploading, Destino when downloading. It also swaps the arrow image.
    ''' </summary>
    Public Property Subir() As Boolean
        Get
            Return bSubir
        End Get
        Set(ByVal value As Boolean)
            bSubir = value
            If bSubir Then
                uxPictureBoxFlecha.Image = CType(GLOBAL_ResourceManager.GetObject("ArribaRojo"), Image)
            Else
                uxPictureBoxFlecha.Image = CType(GLOBAL_ResourceManager.GetObject("Abajo"), Image)
            End If
        End Set
    End Property

    Public Property NombreArchivo() As String
        Get
            Return sNombreArchivo
        End Get
        Set(ByVal value As String)
            sNombreArchivo = value
            ' Shows only the text after the last backslash. For example, "C:\a\b.txt" gives
            ' InStrRev 5, so Mid starts at 6 and yields "b.txt". With no backslash, InStrRev
            ' returns 0 and the whole string is shown.
            uxlblNombre.Text = Mid(sNombreArchivo, InStrRev(sNombreArchivo, "\") + 1)
        End Set
    End Property

    Public Property TamañoArchivo() As String
        Get
            Return sTamañoArchivo
        End Get
        Set(ByVal value As String)
            ' Only the label is written here. The field behind the getter is filled by
            ' uxlblTamaño_TextChanged, so the getter returns whatever the label last changed to.
            uxlblTamaño.Text = value
        End Set
    End Property

    Public Property Inicio() As String
        Get
            Return sInicio
        End Get
        Set(ByVal value As String)
            ' As with TamañoArchivo, sInicio is updated indirectly through
            ' uxlblInicio_TextChanged.
            uxlblInicio.Text = value
        End Set
    End Property

    Public Property Fin() As String
        Get
            Return sFin
        End Get
        Set(ByVal value As String)
            uxlblFin.Text = value
            ' Any value, even an empty one, marks the row as finished for the context menu. Estado
            ' is not changed here.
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
            ' Only the upper bound is clamped. For example, 130 with Maximum 100 shows 100. Values
            ' below Minimum go straight to the ProgressBar.
            If value > uxProgressBar.Maximum Then
                uxProgressBar.Value = uxProgressBar.Maximum
            Else
                uxProgressBar.Value = value
            End If
        End Set
    End Property

    Public Property PictureBoxIcono() As System.Windows.Forms.PictureBox
        Get
            Return uxPictureBoxIcono
        End Get
        Set(ByVal value As System.Windows.Forms.PictureBox)
            uxPictureBoxIcono = value
        End Set
    End Property

    Public Property Icono() As System.Drawing.Image
        Get
            Return uxPictureBoxIcono.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            uxPictureBoxIcono.Image = value
        End Set
    End Property

    Public Property IndiceBytePausado() As Integer
        Get
            Return iIndiceBytePausado
        End Get
        Set(ByVal iByteIndex As Integer)
            iIndiceBytePausado = iByteIndex

        End Set
    End Property

    Public Property TransferirArchivo() As TransferirArchivo
        Get
            Return myTransferirArchivo
        End Get
        Set(ByVal value As TransferirArchivo)
            myTransferirArchivo = value
        End Set
    End Property
#End Region

#Region "Metodos"

    ''' <summary>
    ''' A left click on the icon opens the finished file with its associated program. A right click
    ''' on the same icon is also handled by ProgresoTransferencia_MouseDown. Unlike the menu
    ''' handler, no existence check is made, so a missing file surfaces as an exception that gets
    ''' logged.
    ''' </summary>
    Private Sub uxPictureBoxIcono_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxPictureBoxIcono.MouseDown
        Dim myProcess As New Process()

        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If myEstado <> enumEstado.Finalizado Then
                    MsgBox("Para abrir el archivo debe finalizarse la transferencia.", vbInformation)
                Else
                    Dim sRuta As String
                    If Subir Then
                        sRuta = sOrigen
                    Else
                        sRuta = sDestino
                    End If
                    myProcess.StartInfo.FileName = sRuta
                    WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
                    myProcess.Start()
                End If
            End If
        Catch ex As Exception
            LogModulo(ex)
        Finally
            ' Disposing the Process object releases only the local handle. The launched program
            ' keeps running.
            myProcess.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' This is shared by the menu item and the link label. It requires Finalizado and returns
    ''' silently when the local file no longer exists.
    ''' </summary>
    Private Sub uxToolStripMenuItemAbrirArchivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAbrirArchivo.Click, uxLinkLabelAbrir.Click
        Try
            Dim myProcess As New Process()
            If myEstado <> enumEstado.Finalizado Then
                MsgBox("Para abrir el archivo debe finalizarse la transferencia.", vbInformation)
                Return
            End If
            If bSubir Then
                If Not File.Exists(sOrigen) Then Return
                myProcess.StartInfo.FileName = sOrigen
            Else
                If Not File.Exists(sDestino) Then Return
                myProcess.StartInfo.FileName = sDestino
            End If
            ' The Process object is disposed right after Start, and the started program is
            ' unaffected.
            myProcess.EnableRaisingEvents = True

            WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
            myProcess.Start()
            myProcess.Dispose()
        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' This is not gated on myEstado, only on the local file existing. Explorer's /select switch
    ''' opens the containing folder with the file highlighted. The path is wrapped in quotes so
    ''' names with spaces work.
    ''' </summary>
    Private Sub uxToolStripMenuItemAbrirCarpetaDestino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAbrirCarpetaDestino.Click, uxLinkLabelMostrarCarpeta.Click
        Try
            If bSubir Then
                If Not File.Exists(sOrigen) Then Return
                Shell("Explorer /select,""" & sOrigen & """", AppWinStyle.NormalFocus)
            Else
                If Not File.Exists(sDestino) Then Return
                Shell("Explorer /select,""" & sDestino & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' This opens the finished local file in a VisualizadorForm shown as an MDI child of the main
    ''' form. The form is created before the state check, so it is simply discarded when the check
    ''' fails.
    ''' </summary>
    Private Sub uxToolStripMenuItemVerVisualizador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxLinkLabelVerVisualizador.Click, uxToolStripMenuItemVerEnVisualizador.Click
        Try
            Dim myVisor As New VisualizadorForm()

            If myEstado <> enumEstado.Finalizado Then
                MsgBox("Para abrir el archivo debe finalizarse la transferencia.", vbInformation)
                Return
            End If
            If bSubir Then
                If Not File.Exists(sOrigen) Then Return
                myVisor.Ruta = sOrigen
            Else
                If Not File.Exists(sDestino) Then Return
                myVisor.Ruta = sDestino
            End If

            myVisor.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myVisor.Show()
        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' One handler covers the control and its child controls, so a right click anywhere on the row
    ''' shows the menu once Fin has been set. Show(Control, Point) takes the coordinates relative to
    ''' the sender, which matches the mouse event's own coordinates.
    ''' </summary>
    Private Sub ProgresoTransferencia_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, uxPictureBoxLinea.MouseDown, uxPictureBoxFlecha.MouseDown, uxPictureBoxIcono.MouseDown, uxProgressBar.MouseDown, uxlblTamaño.MouseDown, uxlblNombre.MouseDown, uxlblInicio.MouseDown, uxlblFin.MouseDown
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                If bFinalizado Then
                    uxContextMenuStrip.Show(sender, New Point(e.X, e.Y))
                End If
            End If
        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Loading assigns the menu and button images and enables all three buttons. Pausar may still
    ''' be disabled later by the Paint handler. The name label is recomputed from sNombreArchivo in
    ''' case NombreArchivo was set before loading.
    ''' </summary>
    Private Sub ProgresoTransferencia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            uxToolStripMenuItemAbrirArchivo.Image = CType(GLOBAL_ResourceManager.GetObject("PresupuestoLupa16"), Bitmap)
            uxToolStripMenuItemAbrirCarpetaDestino.Image = CType(GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16"), Bitmap)
            uxToolStripMenuItemVerEnVisualizador.Image = CType(GLOBAL_ResourceManager.GetObject("Ver16"), Bitmap)

            uxbtnPausar.Image = CType(GLOBAL_ResourceManager.GetObject("Pausar16"), Bitmap)
            uxbtnCancelar.Image = CType(GLOBAL_ResourceManager.GetObject("CheckNo16"), Bitmap)
            uxbtnParar.Image = CType(GLOBAL_ResourceManager.GetObject("Parar16"), Bitmap)


            uxbtnPausar.BackColor = Color.Transparent
            uxbtnCancelar.BackColor = Color.Transparent
            uxbtnParar.BackColor = Color.Transparent

            uxbtnPausar.Enabled = True
            uxbtnCancelar.Enabled = True
            uxbtnParar.Enabled = True

            uxlblNombre.Text = Mid(sNombreArchivo, InStrRev(sNombreArchivo, "\") + 1)

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' These TextChanged handlers copy label text back into the fields that the Fin, Inicio and
    ''' TamañoArchivo getters return.
    ''' </summary>
    Private Sub uxlblFin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblFin.TextChanged
        sFin = uxlblFin.Text
    End Sub

    Private Sub uxlblInicio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblInicio.TextChanged
        sInicio = uxlblInicio.Text
    End Sub

    Private Sub uxlblTamaño_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblTamaño.TextChanged
        sTamañoArchivo = uxlblTamaño.Text
    End Sub

    ''' <summary>
    ''' Toggles pause. From Procesando it only sets Pausado, shows the resume icon and disables
    ''' Stop, without calling TransferirArchivo. From Pausado it resumes from iIndiceBytePausado
    ''' through Iniciar and restores the pause icon and Stop. All other states are ignored.
    ''' </summary>
    Private Sub uxbtnPausar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnPausar.Click
        Try
            Select Case myEstado
                Case enumEstado.Procesando

                    myEstado = enumEstado.Pausado
                    uxbtnPausar.Image = CType(GLOBAL_ResourceManager.GetObject("Resumir16"), Bitmap)
                    uxbtnParar.Enabled = False
                Case enumEstado.Pausado
                    myTransferirArchivo.IndiceByteReanudar = iIndiceBytePausado
                    myTransferirArchivo.Iniciar()

                    myEstado = enumEstado.Procesando
                    uxbtnPausar.Image = CType(GLOBAL_ResourceManager.GetObject("Pausar16"), Bitmap)
                    uxbtnParar.Enabled = True
                Case enumEstado.Cancelado, enumEstado.Finalizado
            End Select

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles stop. From Procesando it sets Parado, clears the bar and disables Pause. From Parado
    ''' it restarts from the beginning by passing -1 as the resume index. It re-enables Pause only
    ''' for RutaDestino mode, matching the Paint handler's rule.
    ''' </summary>
    Private Sub uxbtnParar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnParar.Click
        Try
            Select Case myEstado
                Case enumEstado.Procesando
                    myEstado = enumEstado.Parado
                    uxbtnParar.Image = CType(GLOBAL_ResourceManager.GetObject("Resumir16"), Bitmap)
                    uxProgressBar.Value = 0
                    uxbtnPausar.Enabled = False
                Case enumEstado.Parado
                    myTransferirArchivo.IndiceByteReanudar = -1
                    myTransferirArchivo.Iniciar()
                    myEstado = enumEstado.Procesando

                    uxbtnParar.Image = CType(GLOBAL_ResourceManager.GetObject("Parar16"), Bitmap)
                    If myTransferirArchivo.Archivo.ModoGuardado = TipoModoGuardado.RutaDestino Then

                        uxbtnPausar.Enabled = True
                    End If
                ' A paused transfer cannot be stopped here. Stop is also disabled while paused.
                Case enumEstado.Cancelado, enumEstado.Finalizado, enumEstado.Pausado
            End Select

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, only TransferirArchivo.Cancelar is called. This handler does not
    ''' set myEstado to Cancelado or touch the buttons.
    ''' </summary>
    Private Sub uxbtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnCancelar.Click
        Try
            If MsgBox("¿Desea cancelar y eliminar la transferencia?", vbYesNo) = MsgBoxResult.Yes Then
                myTransferirArchivo.Cancelar()
            End If

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every repaint disables Pause when the save mode is not RutaDestino, so pausing is offered
    ''' only for that mode. This handler has no Try block, so myTransferirArchivo and its Archivo
    ''' must be set before the first paint.
    ''' </summary>
    Private Sub ProgresoTransferencia_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If myTransferirArchivo.Archivo.ModoGuardado <> TipoModoGuardado.RutaDestino Then
            uxbtnPausar.Enabled = False
        End If
    End Sub


#End Region

End Class
