' Sets up the icons of the panel's context menu when it loads and handles that menu's clicks.
' Images come from two sources: named lookups on the shared Declaraciones.GLOBAL_ResourceManager,
' and typed properties of My.Resources.RecursosPanelControl. The logo option opens a file picker
' rooted in a Logos folder beside the executable and wraps the chosen path in a FileInfo.
' Exceptions in the load and logo handlers go to Comun.ControlErrores.LogModulo.
Imports System.IO

Public Class PanelDeControl
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Procedimiento para asignar los iconos de la barra del menú contextual.
    ''' Fecha: 08/08/2013
    ''' Modificaciones:
    ''' - Nuevas imágenes para algunas opciones desde la carpeta recursos.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Fecha: 08/08/2013</remarks>
    Private Sub PanelDeControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All assignments share one Try, so an exception on any of them skips the rest; items
        ' already assigned keep their icons.
        Try
            ' GetObject returns Object, so CType converts it to Image. An unknown name makes
            ' GetObject return Nothing, which leaves the item without an icon rather than
            ' throwing.
            uxMenuNuevo.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Nuevo16"), Image)
            uxMenuVentana.Image = My.Resources.RecursosPanelControl.NuevaVentana
            uxMenuFormulario.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Ventana"), Image)
            uxMenuNota.Image = My.Resources.RecursosPanelControl.Nota
            uxMenuNavegador.Image = My.Resources.RecursosPanelControl.Navegador
            uxMenuAccesoDirecto.Image = My.Resources.RecursosPanelControl.AccesoDirecto
            uxMenuOrdenar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("OrdenarDesc16"), Image)

            uxMenuVentanasEnHorizontal.Image = My.Resources.RecursosPanelControl.VentanaVertical
            uxMenuVentanasEnCascada.Image = My.Resources.RecursosPanelControl.VentanaCascada
            uxMenuAccesosDirectosEnFilas.Image = My.Resources.RecursosPanelControl.Derecha
            uxMenuAccesosDirectosEnColumnas.Image = My.Resources.RecursosPanelControl.Abajo

            uxMenuLimpiarPanel.Image = My.Resources.RecursosPanelControl.Limpiar
            uxMenuCargarConfiguracion.Image = My.Resources.RecursosPanelControl.Abrir
            uxMenuGuardarConfiguracion.Image = My.Resources.RecursosPanelControl.Guardar
            ' This item and the logo item below both look up "Color16", so they show the same
            ' icon.
            uxMenuCambiarColorDeFondo.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Color16"), Image)
            uxMenuCambiarLogo.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Color16"), Image)
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, True)
        End Try
    End Sub

#Region "Menú Contextual"

    Sub uxMenuNota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuNota.Click
    End Sub

    Sub uxMenuNavegador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuNavegador.Click
    End Sub

    Sub uxMenuAccesoDirecto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuAccesoDirecto.Click
    End Sub

    Private Sub uxMenuAccesosDirectosEnFilas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuAccesosDirectosEnFilas.Click
    End Sub

    Private Sub uxMenuAccesosDirectosEnColumnas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuAccesosDirectosEnColumnas.Click
    End Sub

    Private Sub uxMenuLimpiarPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuLimpiarPanel.Click
        Dim _dr As DialogResult

        ' MsgBox returns a MsgBoxResult, which is cast to DialogResult; Yes and No have the same
        ' values in both enums (6 and 7). YesNo plus Question is 4 + 32 = 36, and the sum is cast
        ' back to MsgBoxStyle because adding two enum values gives an Integer.
        _dr = CType(MsgBox("¿Borrar todo el contenido de este Panel?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), "Panel de Control"), DialogResult)
    End Sub

    Private Sub uxMenuCargarConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuCargarConfiguracion.Click
    End Sub

    Public Sub uxMenuGuardarConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuGuardarConfiguracion.Click
    End Sub

    Private Sub uxMenuCambiarColorDeFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuCambiarColorDeFondo.Click
    End Sub

    Private Sub uxMenuCambiarLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMenuCambiarLogo.Click
        Dim _oOpenFileLogo As New OpenFileDialog
        Dim _iLogoData As FileInfo
        Dim _sCarpetaLogo As String

        Try
            _oOpenFileLogo.Title = "Seleccione el logo que desee mostrar."
            _oOpenFileLogo.Filter = "Archivos de imagen (*.bmp, *.jpg, *.png, *.gif, *.BMP, *.JPG, *.PNG, *.GIF)|*.bmp; *.jpg; *.png; *.gif; *.BMP; *.JPG; *.PNG; *.GIF"
            _oOpenFileLogo.FilterIndex = 1

            ' The path is plain string concatenation, so a startup path of C:\App gives
            ' C:\App\Logos.
            _sCarpetaLogo = Application.StartupPath + "\Logos"
            ' The folder is created first so that InitialDirectory points at a folder that exists
            ' when the dialog opens.
            If Not (IO.Directory.Exists(_sCarpetaLogo)) Then
                IO.Directory.CreateDirectory(_sCarpetaLogo)
            End If
            _oOpenFileLogo.InitialDirectory = _sCarpetaLogo
            ' The dialog's return value is not read. A cancel with no earlier selection leaves
            ' FileName empty, and the check below is what tells the two cases apart.
            _oOpenFileLogo.ShowDialog()
            If Not String.IsNullOrEmpty(_oOpenFileLogo.FileName) Then
                _iLogoData = New FileInfo(_oOpenFileLogo.FileName)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, True)
        Finally
            ' The Finally releases the dialog on both the normal path and the exception path.
            _oOpenFileLogo.Dispose()
        End Try
    End Sub

#End Region

End Class
