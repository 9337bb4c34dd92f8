' Hosts a tab strip whose headers are really a name label and a close picture box laid over each
' tab, placed at the designer's first-tab position plus one ItemSize.Width per tab index.
' AgregarSolapa builds each tab with a filling PanelDeControl or ControlNavegador and stores a
' DatosSolapa record in its Tag. The label and close box keep the tab index in their own Tag, so
' the click handlers can find their tab. The last tab, uxtpNueva, acts as an add button, and
' selecting it creates a tab just before it. Closing a tab removes it and shifts the overlays of
' the later tabs one slot left, and renaming goes through a textbox laid over the label.
Imports Recursos.Comun

Public Class SolapasPanelDeControl
    ''' <summary>
    ''' Per-tab record kept in TabPage.Tag. Being a Structure, reading it from Tag yields a copy, so
    ''' field changes persist only once the record is assigned back to Tag; changes made through its
    ''' Label or PictureBox references act on the shared controls.
    ''' </summary>
    Private Structure DatosSolapa
        Public IdSolapa As Integer
        Public NumeroSolapa As Integer
        Public PictureBoxCerrarSolapa As PictureBox
        Public LabelNombreSolapa As Label
    End Structure
    ''' <summary>
    ''' Set by the first AgregarSolapa call, which reuses the designer's uxtpPanel,
    ''' uxlblNombreSolapa and uxpbCerrarSolapa instead of creating new controls.
    ''' </summary>
    Private bSolapaInicialCargada As Boolean = False
    ''' <summary>
    ''' Blank tab text that only reserves header width; the visible name is the overlaid label.
    ''' </summary>
    Private sEspaciosParaSolapas As String = "                                    "
    ''' <summary>
    ''' Tab type read from configuration in the constructor, used for the first tab and for every
    ''' tab added through uxtpNueva.
    ''' </summary>
    Private iTipoSolapaPorDefecto As pnlct_TiposDeSolapas

    Public Sub New()
        Try
            ' Llamada necesaria para el Diseñador.
            InitializeComponent()


            ' A missing configuration row falls back to PanelDeControl; any exception is logged
            ' and skips the remaining constructor steps.
            Dim pdr As DataRow = Datos.SelectRegistro("up_pnlct_ConfiguracionGeneral_Select")
            If Not pdr Is Nothing Then
                iTipoSolapaPorDefecto = Datos.IsNullOrNothingOrEmpty(pdr("IdTipoSolapaPorDefecto"), pnlct_TiposDeSolapas.PanelDeControl)
            Else
                iTipoSolapaPorDefecto = pnlct_TiposDeSolapas.PanelDeControl
            End If
            ' Agregar cualquier inicialización después de la llamada a InitializeComponent().
            AgregarSolapa(iTipoSolapaPorDefecto, "Principal", 0)

            Dim oDatosSolapa As New DatosSolapa ' Preparamos los datos de la solapa por defecto.
            ' uxtpNueva needs a DatosSolapa in its Tag because MoverNombreSolapaYBotonCerrar casts
            ' every tab's Tag; with NumeroSolapa 0 it is never shifted, so its Nothing controls
            ' are never touched.
            oDatosSolapa.IdSolapa = 0
            oDatosSolapa.NumeroSolapa = 0
            oDatosSolapa.PictureBoxCerrarSolapa = Nothing
            oDatosSolapa.LabelNombreSolapa = Nothing
            uxtpNueva.Tag = oDatosSolapa 'Almacenamos los datos de la solapa por defecto.

        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    Private Sub SolapasPanelDeControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            uxBarraGuardar.Image = My.Resources.RecursosPanelControl.Guardar
            uxBarraAcceso.Image = My.Resources.RecursosPanelControl.AccesoDirecto
            uxBarraNavegador.Image = My.Resources.RecursosPanelControl.Navegador
            uxBarraNota.Image = My.Resources.RecursosPanelControl.Nota
            uxBarraForm.Image = My.Resources.RecursosPanelControl.NuevaVentana
            uxtsbFormulario.Image = Declaraciones.GLOBAL_ResourceManager.GetObject("Ventana")

            uxpbCerrarSolapa.Image = My.Resources.RecursosPanelControl.Cerrar
        Catch ex As Exception
            LogModulo(ex, True)
        End Try
    End Sub

    Private Sub uxBarraForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBarraForm.Click

    End Sub

    Private Sub uxBarraNota_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBarraNota.Click

    End Sub

    ''' <summary>
    ''' Adds a ControlNavegador tab named Navegador just before uxtpNueva.
    ''' </summary>
    Private Sub uxBarraNav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBarraNavegador.Click
        AgregarSolapa(pnlct_TiposDeSolapas.Navegador, "Navegador")
    End Sub

    Private Sub uxBarraAcceso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBarraAcceso.Click

    End Sub

    Private Sub uxBarraGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBarraGuardar.Click

    End Sub

    Private Sub uxtabSolapas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtabSolapas.SelectedIndexChanged
        ' AgregarSolapa selects the new tab, so this event fires again with a different tab and
        ' adds nothing more.
        If uxtabSolapas.SelectedTab Is uxtpNueva Then
            AgregarSolapa(iTipoSolapaPorDefecto, "Nueva Solapa")
        End If
    End Sub

    Private Sub AgregarSolapa(ByVal tipoSolapa As pnlct_TiposDeSolapas, ByVal nombreSolapa As String, Optional ByVal idSolapa As Integer = 0, Optional colorFondo As String = "")
        Dim iAnchoControl As Integer
        Dim oDatosSolapa As New DatosSolapa
        ControlUX.SuspendDrawing(Me)
        Dim lblNombreSolapa As Label
        Dim pbCerrarSolapa As PictureBox
        Dim tbxSolapa As TabPage
        Dim xNumeroSolapa As Integer
        If bSolapaInicialCargada Then
            tbxSolapa = New TabPage
            pbCerrarSolapa = New PictureBox
            lblNombreSolapa = New Label
            ' The new tab goes just before uxtpNueva, so its index is Count - 1: with Principal
            ' and Nueva, Count is 2, the new tab gets 1 and is later inserted at index 1.
            xNumeroSolapa = uxtabSolapas.TabPages.Count - 1
        Else
            tbxSolapa = uxtpPanel
            pbCerrarSolapa = uxpbCerrarSolapa
            lblNombreSolapa = uxlblNombreSolapa
            xNumeroSolapa = 0
            bSolapaInicialCargada = True
        End If
        ' Calculamos la posición de la pestaña y sus elementos.
        iAnchoControl = uxtabSolapas.ItemSize.Width

        oDatosSolapa.IdSolapa = idSolapa
        oDatosSolapa.NumeroSolapa = xNumeroSolapa
        oDatosSolapa.PictureBoxCerrarSolapa = pbCerrarSolapa
        oDatosSolapa.LabelNombreSolapa = lblNombreSolapa
        tbxSolapa.Tag = oDatosSolapa

        tbxSolapa.Text = sEspaciosParaSolapas

        ' Creamos el nuevo panel de control
        Dim pdc As PanelDeControl
        Dim cnavegador As ControlNavegador
        ' Creamos los controles del tabpage

        If xNumeroSolapa > 0 Then
            ' Tab 0 keeps the designer overlays as placed; later ones copy their size and style
            ' and shift one tab width per index, so an ItemSize.Width of 120 and index 2 put them
            ' 240 pixels right of the designer close box.
            pbCerrarSolapa.Image = My.Resources.RecursosPanelControl.Cerrar
            pbCerrarSolapa.Size = uxpbCerrarSolapa.Size
            pbCerrarSolapa.Location = New Point(uxpbCerrarSolapa.Location.X + iAnchoControl * xNumeroSolapa, uxpbCerrarSolapa.Location.Y)
            pbCerrarSolapa.SizeMode = uxpbCerrarSolapa.SizeMode
            pbCerrarSolapa.BackColor = uxpbCerrarSolapa.BackColor
            ' uxpbCerrarSolapa_Click reads this Tag to find the tab to remove.
            pbCerrarSolapa.Tag = xNumeroSolapa
            ' Added to the user control itself rather than the tab page, and brought to front so
            ' it sits over the tab header.
            Me.Controls.Add(pbCerrarSolapa)
            pbCerrarSolapa.BringToFront()
        End If
        lblNombreSolapa.Text = nombreSolapa
        If xNumeroSolapa > 0 Then
            lblNombreSolapa.Location = New Point(uxlblNombreSolapa.Location.X + iAnchoControl * xNumeroSolapa, uxlblNombreSolapa.Location.Y)
            lblNombreSolapa.Height = uxlblNombreSolapa.Height
            lblNombreSolapa.Width = uxlblNombreSolapa.Width
            lblNombreSolapa.BackColor = uxlblNombreSolapa.BackColor
            ' uxlblNombreSolapa_Click reads this Tag to select the tab.
            lblNombreSolapa.Tag = xNumeroSolapa
            Me.Controls.Add(lblNombreSolapa)
            lblNombreSolapa.BringToFront()
        End If

        ' Handlers are attached in code because the new controls have no Handles clause.
        AddHandler lblNombreSolapa.Click, AddressOf uxlblNombreSolapa_Click
        AddHandler lblNombreSolapa.DoubleClick, AddressOf uxlblNombreSolapa_DoubleClick
        AddHandler pbCerrarSolapa.MouseHover, AddressOf uxpbCerrarSolapa_MouseHover
        AddHandler pbCerrarSolapa.MouseLeave, AddressOf uxpbCerrarSolapa_MouseLeave
        AddHandler pbCerrarSolapa.MouseClick, AddressOf uxpbCerrarSolapa_Click
        'Dependiendo del tipo de solapa de trata de una forma y otra.
        Select Case tipoSolapa
            Case pnlct_TiposDeSolapas.PanelDeControl
                pdc = New PanelDeControl
                pdc.Location = New Point(0, 0)
                pdc.Dock = DockStyle.Fill
                ' An ARGB value of -1 has every bit set, which FromArgb turns into opaque white.
                pdc.BackColor = Drawing.Color.FromArgb(Datos.IsNullOrNothingOrEmpty(colorFondo, -1))
                tbxSolapa.Controls.Add(pdc)
            Case pnlct_TiposDeSolapas.Navegador
                cnavegador = New ControlNavegador
                cnavegador.Dock = DockStyle.Fill
                cnavegador.BringToFront()
                tbxSolapa.Controls.Add(cnavegador)
        End Select

        If xNumeroSolapa > 0 Then
            ' Inserting at TabCount - 1 keeps uxtpNueva last; tab 0 is already in the collection
            ' from the designer.
            uxtabSolapas.TabPages.Insert(uxtabSolapas.TabCount - 1, tbxSolapa)
        End If
        uxtabSolapas.SelectedTab = tbxSolapa
        ControlUX.ResumeDrawing(Me)
    End Sub

    Private Sub uxlblNombreSolapa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlblNombreSolapa.Click
        ' This also runs as the first click of a double-click, so the tab being renamed is already
        ' the selected one when ActualizarNombreSolapa uses SelectedIndex.
        Dim lblClickConClic As Label = sender
        uxtabSolapas.SelectTab(CInt(lblClickConClic.Tag))
    End Sub

    Private Sub uxlblNombreSolapa_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlblNombreSolapa.DoubleClick
        Dim lblClickConDobleClic As Label = sender
        ' Lays the shared rename textbox exactly over the clicked label with its text and colour,
        ' in bold italic, fully selected and focused; the second Font assignment replaces the
        ' first.
        Dim fntNuevo As New Font(lblClickConDobleClic.Font.FontFamily, lblClickConDobleClic.Font.Size, FontStyle.Bold Or FontStyle.Italic)
        uxtxtNombreSolapa.Location = lblClickConDobleClic.Location
        uxtxtNombreSolapa.Size = lblClickConDobleClic.Size
        uxtxtNombreSolapa.Text = lblClickConDobleClic.Text
        uxtxtNombreSolapa.Font = lblClickConDobleClic.Font
        uxtxtNombreSolapa.ForeColor = lblClickConDobleClic.ForeColor
        uxtxtNombreSolapa.Font = fntNuevo
        uxtxtNombreSolapa.Visible = True
        uxtxtNombreSolapa.SelectionStart = 0
        uxtxtNombreSolapa.SelectionLength = uxtxtNombreSolapa.Text.Length
        uxtxtNombreSolapa.SelectAll()
        uxtxtNombreSolapa.Focus()
        uxtxtNombreSolapa.BringToFront()
    End Sub

    Private Sub uxtxtNombreSolapa_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtNombreSolapa.KeyUp
        ' Enter commits the name, as leaving the textbox does, to the label of the currently
        ' selected tab.
        If e.KeyCode = Keys.Enter Then
            ActualizarNombreSolapa(uxtabSolapas.SelectedIndex)
        End If
    End Sub

    Private Sub uxtxtNombreSolapa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtNombreSolapa.Leave
        ActualizarNombreSolapa(uxtabSolapas.SelectedIndex)
    End Sub

    Private Sub ActualizarNombreSolapa(ByVal NumeroSolapa As Integer)
        Dim oDatosSolapa As DatosSolapa
        Try
            ' An empty name shows a warning and leaves the textbox visible; otherwise only the
            ' label's text changes, which needs no write-back of the struct.
            If Not uxtxtNombreSolapa.Text = "" Then
                oDatosSolapa = uxtabSolapas.TabPages(NumeroSolapa).Tag
                oDatosSolapa.LabelNombreSolapa.Text = uxtxtNombreSolapa.Text
                uxtxtNombreSolapa.Visible = False
            Else
                MsgBox("Debe introducir un título", MsgBoxStyle.Exclamation, "Solapa")
            End If

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxpbCerrarSolapa_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpbCerrarSolapa.MouseHover
        Dim pbBotonCerrar As PictureBox
        ' The sender is cast, so this handler and the MouseLeave one serve every close box,
        ' swapping between the Cerrar and CerrarGris images.
        pbBotonCerrar = sender
        pbBotonCerrar.Image = My.Resources.RecursosPanelControl.Cerrar
    End Sub

    Private Sub uxpbCerrarSolapa_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpbCerrarSolapa.MouseLeave
        Dim pbBotonCerrar As PictureBox
        pbBotonCerrar = sender
        pbBotonCerrar.Image = My.Resources.RecursosPanelControl.CerrarGris
    End Sub

    Private Sub uxpbCerrarSolapa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpbCerrarSolapa.Click
        Dim NumeroSolapa As Integer
        Dim oDatosSolapa As DatosSolapa
        ' A tab is closed only while more than two tabs exist, so one tab besides uxtpNueva always
        ' remains: Principal, A and Nueva allow one close, Principal and Nueva allow none.
        If uxtabSolapas.TabPages.Count > 2 Then
            ' This index is kept current by MoverNombreSolapaYBotonCerrar after earlier closes.
            NumeroSolapa = CType(sender, PictureBox).Tag
            oDatosSolapa = uxtabSolapas.TabPages(NumeroSolapa).Tag
            RemoveHandler oDatosSolapa.PictureBoxCerrarSolapa.MouseClick, AddressOf uxpbCerrarSolapa_Click 'quito el evento para que no me diga al borrarlo que está en uso.
            oDatosSolapa.PictureBoxCerrarSolapa.Dispose()
            oDatosSolapa.PictureBoxCerrarSolapa = Nothing
            oDatosSolapa.LabelNombreSolapa.Dispose()
            oDatosSolapa.LabelNombreSolapa = Nothing
            ' Debemos eliminar los controles contenidos en la solapa.
            For Each oCtrl As Control In uxtabSolapas.TabPages(NumeroSolapa).Controls
                oCtrl.Dispose()
            Next
            uxtabSolapas.TabPages.RemoveAt(NumeroSolapa) ' Eliminamos la solapa.
            ' After RemoveAt the later tabs slide one index left, so their overlays and stored
            ' numbers must follow.
            MoverNombreSolapaYBotonCerrar(NumeroSolapa)
        End If
    End Sub

    ''' <summary>
    ''' For every tab numbered above the removed one, decrements its number, moves its label and
    ''' close box one ItemSize.Width left and updates their Tags; removing tab 1 turns tab 3 into
    ''' tab 2. uxtpNueva keeps number 0 and never moves.
    ''' </summary>
    Private Sub MoverNombreSolapaYBotonCerrar(ByVal NumeroSolapaEliminar As Integer)
        Dim pestana As TabPage
        Dim oDatosSolapa As DatosSolapa
        For Each pestana In uxtabSolapas.TabPages
            oDatosSolapa = pestana.Tag
            If oDatosSolapa.NumeroSolapa > NumeroSolapaEliminar Then
                oDatosSolapa.NumeroSolapa = oDatosSolapa.NumeroSolapa - 1
                oDatosSolapa.LabelNombreSolapa.Location = New Point(oDatosSolapa.LabelNombreSolapa.Location.X - uxtabSolapas.ItemSize.Width, oDatosSolapa.LabelNombreSolapa.Location.Y)
                oDatosSolapa.PictureBoxCerrarSolapa.Location = New Point(oDatosSolapa.PictureBoxCerrarSolapa.Location.X - uxtabSolapas.ItemSize.Width, oDatosSolapa.PictureBoxCerrarSolapa.Location.Y)
                oDatosSolapa.LabelNombreSolapa.Tag = oDatosSolapa.NumeroSolapa
                oDatosSolapa.PictureBoxCerrarSolapa.Tag = oDatosSolapa.NumeroSolapa
            End If
            ' The struct read from Tag is a copy, so it must be stored back for the new number to
            ' persist.
            pestana.Tag = oDatosSolapa
        Next
    End Sub
End Class
