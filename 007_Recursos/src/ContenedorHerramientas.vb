' Implements a collapsible side panel that holds a column of vertical image labels and shows the
' form assigned to the selected label in a content panel under a title. Selecting a label through
' EtiquetaActiva detaches the previous label's form, docks the new one, copies the label text to
' the title and expands the panel. Expanding is animated: Desplegado suspends layout of the label
' column and starts a timer whose ticks widen the control step by step to its full width, then
' resume layout and repaint the main form. Collapsing stops any running animation and shrinks the
' control to the label column's width. At run time the control starts collapsed when it loads.
Imports Recursos.Comun.ControlUX

Public Class ContenedorHerramientas

    Public Enum EstadoAtenuacion
        Mostrar
        Ocultar
    End Enum

#Region "Campos privados"
    ''' <summary>
    ''' Determina si el control está desplegado.
    ''' </summary>
    Private bDesplegado As Boolean = True

    ''' <summary>
    ''' Controla la animación al pulsar sobre las etiquetas verticales.
    ''' </summary>
    Private WithEvents myTimer As New Timer

    Private iEstadoAtenuacion As EstadoAtenuacion

    ''' <summary>
    ''' Pixels added to the control's width on each timer tick while expanding.
    ''' </summary>
    Private iAvancePixelsAtenuacion As Integer = 40


    Private myEtiquetaActiva As LabelVerticalImagen

    ''' <summary>
    ''' Full expanded width in pixels, which the expand animation ends on exactly.
    ''' </summary>
    Private iAnchoInicial As Integer = 400

#End Region


#Region "Propiedades públicas"
    <System.ComponentModel.Description("Obtiene o establece si el control está desplegado."), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Varios (otros)")> _
    Public Property Desplegado() As Boolean
        Get
            Return bDesplegado
        End Get
        Set(ByVal value As Boolean)
            ' Only a change from collapsed to expanded starts the animation, and setting the
            ' current value again only stores it. Layout of the label column stays suspended while
            ' the width changes step by step, and the tick handler resumes it when it finishes.
            If value = True AndAlso bDesplegado = False Then
                Me.uxFlowLayoutPanel.SuspendLayout()
                myTimer.Interval = 5
                myTimer.Enabled = True
            ElseIf value = False AndAlso bDesplegado = True Then
                ' Collapsing during an expand animation stops the timer and matches the earlier
                ' SuspendLayout here, because the tick handler will no longer resume it.
                If myTimer.Enabled Then
                    myTimer.Enabled = False
                    Me.uxFlowLayoutPanel.ResumeLayout()
                End If
                ' The collapsed width is the label column's width, and AutoSize set on load makes
                ' that width follow the labels the column holds.
                Me.Width = Me.uxFlowLayoutPanel.Width
                If Not GLOBAL_FormularioPrincipalInstancia Is Nothing Then
                    GLOBAL_FormularioPrincipalInstancia.Refresh()
                End If
            End If
            bDesplegado = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (otros)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene el panel principal.")> _
    Public ReadOnly Property PanelPrincipal() As Panel
        Get
            Return Me.uxpnlPrincipal
        End Get
    End Property

    <System.ComponentModel.Description("Obtiene el panel de título."), _
     System.ComponentModel.Category("Varios (otros)"), _
     System.ComponentModel.Browsable(True)> _
    Public ReadOnly Property PanelTitulo() As Panel
        Get
            Return Me.uxpnlTitulo
        End Get
    End Property

    <System.ComponentModel.Category("Varios (otros)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene el panel de contenido.")> _
    Public ReadOnly Property PanelContenido() As Panel
        Get
            Return Me.uxpnlContenido
        End Get
    End Property


    <System.ComponentModel.Category("Varios (otros)"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("Obtiene el FlowLayoutPanel que contiene las etiquetas verticales.")> _
    Public ReadOnly Property FlowLayoutPanel() As Panel
        Get
            Return Me.uxFlowLayoutPanel
        End Get
    End Property

    <System.ComponentModel.Description("Obtiene la etiqueta que muestra el título del contenido."), _
    System.ComponentModel.Category("Varios (otros)"), _
    System.ComponentModel.Browsable(True)> _
    Public ReadOnly Property LabelTitulo() As Label
        Get
            Return Me.uxlblTitulo
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
      System.ComponentModel.Description("Obtiene o establece la etiqueta que se está mostrando actualmente.")> _
    Public Property EtiquetaActiva() As LabelVerticalImagen
        Get
            Return myEtiquetaActiva
        End Get
        Set(ByVal value As LabelVerticalImagen)
            ' Forms are swapped only when a different label is chosen, so selecting the active
            ' label again leaves its form docked.
            If value IsNot myEtiquetaActiva Then
                If myEtiquetaActiva IsNot Nothing Then
                    ' The previous label's form leaves the content panel before the new one is
                    ' docked, so only one assigned form sits in it at a time.
                    DesacoplarFormularioDeControl(uxpnlContenido, myEtiquetaActiva.FormularioAsignado)
                End If
                AcoplarFormularioAControl(CType(uxpnlContenido, Control), value.FormularioAsignado)
                Me.uxlblTitulo.Text = value.LabelVertical.Text
                myEtiquetaActiva = value
            End If
            ' Expands the panel in every case, including when the active label is selected again.
            Desplegado = True
        End Set
    End Property
#End Region


    Private Sub ContenedorHerramientas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skipped in the designer. Because bDesplegado starts True, setting False here takes the
        ' collapse branch and shrinks the control to its label column.
        If GLOBAL_TiempoDiseno = False Then
            uxFlowLayoutPanel.AutoSize = True
            Me.Desplegado = False
        End If
    End Sub

    Private Sub uxButtonSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Me.Desplegado = False
    End Sub

    ''' <summary>
    ''' Adds a label that is already built. It gets only the 90-degree picture rotation and this
    ''' container as owner, so every other setting stays as the caller left it.
    ''' </summary>
    Public Sub AnadirEtiqueta(ByRef etiqueta As LabelVerticalImagen)
        etiqueta.PictureBox.Rotacion = PictureBoxI.TipoRotacion.Rotacion90
        etiqueta.Propietario = Me
        Me.uxFlowLayoutPanel.Controls.Add(etiqueta)
    End Sub

    ''' <summary>
    ''' Builds a label whose image is looked up by resource name through GLOBAL_ResourceManager. The
    ''' assigned form is docked only when this label becomes the active one.
    ''' </summary>
    Public Sub AnadirEtiqueta(ByVal titulo As String, ByVal imagen As String, ByRef formularioAsignado As GalvaraForm)
        Dim lbl As New LabelVerticalImagen
        lbl.PictureBox.Rotacion = PictureBoxI.TipoRotacion.Rotacion90
        lbl.PictureBox.Image = GLOBAL_ResourceManager.GetObject(imagen)
        lbl.LabelVertical.Text = titulo
        lbl.FormularioAsignado = formularioAsignado
        lbl.Propietario = Me
        Me.uxFlowLayoutPanel.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Same as the previous overload, but also sets the label's hot tracking.
    ''' </summary>
    Public Sub AnadirEtiqueta(ByVal titulo As String, ByVal imagen As String, ByRef hotTrack As Boolean, ByRef formularioAsignado As GalvaraForm)
        Dim lbl As New LabelVerticalImagen
        lbl.PictureBox.Rotacion = PictureBoxI.TipoRotacion.Rotacion90
        lbl.PictureBox.Image = GLOBAL_ResourceManager.GetObject(imagen)
        lbl.LabelVertical.Text = titulo
        lbl.HotTrack = hotTrack
        lbl.FormularioAsignado = formularioAsignado
        lbl.Propietario = Me
        Me.uxFlowLayoutPanel.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Also sets the background colour the label uses when it is selected.
    ''' </summary>
    Public Sub AnadirEtiqueta(ByVal titulo As String, ByVal imagen As String, ByRef backColorSeleccionado As Color, _
                              ByRef hotTrack As Boolean, ByRef formularioAsignado As GalvaraForm)
        Dim lbl As New LabelVerticalImagen
        lbl.PictureBox.Rotacion = PictureBoxI.TipoRotacion.Rotacion90
        lbl.PictureBox.Image = GLOBAL_ResourceManager.GetObject(imagen)
        lbl.LabelVertical.Text = titulo
        lbl.BackColorSeleccionado = backColorSeleccionado
        lbl.HotTrack = hotTrack
        lbl.FormularioAsignado = formularioAsignado
        lbl.Propietario = Me
        Me.uxFlowLayoutPanel.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Also sets the label's normal background colour.
    ''' </summary>
    Public Sub AnadirEtiqueta(ByVal titulo As String, ByVal imagen As String, ByRef backColorSeleccionado As Color, _
                              ByRef backColor As Color, ByRef hotTrack As Boolean, ByRef formularioAsignado As GalvaraForm)
        Dim lbl As New LabelVerticalImagen
        lbl.PictureBox.Rotacion = PictureBoxI.TipoRotacion.Rotacion90
        lbl.PictureBox.Image = GLOBAL_ResourceManager.GetObject(imagen)
        lbl.LabelVertical.Text = titulo
        lbl.BackColorSeleccionado = backColorSeleccionado
        lbl.BackColor = backColor
        lbl.HotTrack = hotTrack
        lbl.FormularioAsignado = formularioAsignado
        lbl.Propietario = Me
        Me.uxFlowLayoutPanel.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Widens by 40 pixels per tick until the width is within one step of 400, then sets exactly
    ''' 400. For example, from a width of 100 the ticks give 140, 180 and so on up to 380. Since 380
    ''' is at least 360, the next tick stops the timer and sets 400 without overshooting.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        If Me.Width >= (iAnchoInicial - iAvancePixelsAtenuacion) Then
            myTimer.Enabled = False
            Me.uxFlowLayoutPanel.ResumeLayout()
            Me.Width = iAnchoInicial
            If Not GLOBAL_FormularioPrincipalInstancia Is Nothing Then
                Dim backImage As Image
                GLOBAL_FormularioPrincipalInstancia.Refresh()
                ' Clearing the main form's background image and assigning it again makes the form
                ' redraw its background after the width change.
                backImage = GLOBAL_FormularioPrincipalInstancia.BackgroundImage
                GLOBAL_FormularioPrincipalInstancia.BackgroundImage = Nothing
                GLOBAL_FormularioPrincipalInstancia.BackgroundImage = backImage
            End If
        Else
            Me.Width += iAvancePixelsAtenuacion
        End If
    End Sub

End Class
