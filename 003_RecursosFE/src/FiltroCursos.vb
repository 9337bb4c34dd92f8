' Presents a panel of optional course search criteria. Each criterion is a CheckBox paired with
' the control that holds its value: a TextBox, a pair of DateTimePickers, a ComboBox or a ListBox.
' Checking or unchecking a box passes that box and its value controls to ControlUX.CargaFiltro. If
' the paired ComboBox or ListBox has no items yet, it is then filled from the database, and
' ValoresModificados is raised. Edits to several value controls raise the same event directly, so
' listeners hear about toggles and edits the same way. The class builds no query itself; hosts
' read the chosen criteria back through the public properties, which expose every child control.
Imports System.ComponentModel
Imports Recursos
Imports Recursos.Comun
Public NotInheritable Class FiltroCursos
    ''' <summary>
    ''' Carries an empty EventArgs, so handlers must read the current values through the control
    ''' properties below. One user action can raise it more than once, as in the bonificado combo
    ''' handler further down.
    ''' </summary>
    Public Event ValoresModificados(ByVal sender As Object, ByVal e As EventArgs)

#Region "CHK Codigo accion"
    ''' <summary>
    ''' Every property in this class follows this shape: it returns or replaces the field behind one
    ''' child control, and Browsable(False) keeps it out of the Properties window. The setter only
    ''' swaps the field reference. It neither adds the new control to the Controls collection nor
    ''' removes the old one. Because the field is bound by a Handles clause below, assigning it
    ''' moves this class's handler from the old control to the new one.
    ''' </summary>
    <Description("Obtiene el control CheckBox de código de acción."), Browsable(False)> _
    Public Property CheckBoxCodigoAccion() As CheckBox
        Get
            Return uxchkCodigoAccion
        End Get
        Set(ByVal value As CheckBox)
            uxchkCodigoAccion = value
        End Set
    End Property
#End Region
#Region "CHK Codigo Curso"
    <Description("Obtiene el control CheckBox de código de curso."), Browsable(False)> _
    Public Property CheckBoxCodigoCurso() As CheckBox
        Get
            Return uxchkCodigoCurso
        End Get
        Set(ByVal value As CheckBox)
            uxchkCodigoCurso = value
        End Set
    End Property
#End Region
#Region "CHK Año"
    <Description("Obtiene el control CheckBox de año."), Browsable(False)> _
    Public Property CheckBoxAño() As CheckBox
        Get
            Return uxchkAño
        End Get
        Set(ByVal value As CheckBox)
            uxchkAño = value
        End Set
    End Property
#End Region
#Region "CHK Denominación"
    <Description("Obtiene el control CheckBox de denominación."), Browsable(False)> _
    Public Property CheckBoxDenominacion() As CheckBox
        Get
            Return uxchkDenominacion
        End Get
        Set(ByVal value As CheckBox)
            uxchkDenominacion = value
        End Set
    End Property
#End Region
#Region "CHK Fecha Inicio"
    <Description("Obtiene el control CheckBox de fecha de inicio."), Browsable(False)> _
       Public Property CheckBoxFechaInicio() As CheckBox
        Get
            Return uxchkFechaInicio
        End Get
        Set(ByVal value As CheckBox)
            uxchkFechaInicio = value
        End Set
    End Property
#End Region
#Region "CHK Fecha Fin"
    <Description("Obtiene el control CheckBox de fecha de fin."), Browsable(False)> _
    Public Property CheckBoxFechaFin() As CheckBox
        Get
            Return uxchkFechaFin
        End Get
        Set(ByVal value As CheckBox)
            uxchkFechaFin = value
        End Set
    End Property
#End Region
#Region "CHK Bonificado"
    <Description("Obtiene el control CheckBox de bonificado."), Browsable(False)> _
       Public Property CheckBoxBonificado() As CheckBox
        Get
            Return uxchkBonificado
        End Get
        Set(ByVal value As CheckBox)
            uxchkBonificado = value
        End Set
    End Property
#End Region
#Region "CHK Fecha Bonificado"
    <Description("Obtiene el control CheckBox de fecha bonificado."), Browsable(False)> _
    Public Property CheckBoxFechaBonificado() As CheckBox
        Get
            Return uxchkFechaBonificado
        End Get
        Set(ByVal value As CheckBox)
            uxchkFechaBonificado = value
        End Set
    End Property
#End Region
#Region "CHK Delegacion"
    <Description("Obtiene el control CheckBox de delegación."), Browsable(False)> _
           Public Property CheckBoxDelegacion() As CheckBox
        Get
            Return uxchkDelegacion
        End Get
        Set(ByVal value As CheckBox)
            uxchkDelegacion = value
        End Set
    End Property
#End Region
#Region "CHK Entidad Impartidora"
    <Description("Obtiene el control CheckBox de entidad impartidora."), Browsable(False)> _
           Public Property CheckBoxEntidadImpartidora() As CheckBox
        Get
            Return uxchkEntidadImpartidora
        End Get
        Set(ByVal value As CheckBox)
            uxchkEntidadImpartidora = value
        End Set
    End Property
#End Region
#Region "CHK Fecha Comunicacion FTFE"
    <Description("Obtiene el control CheckBox de fecha de comunicación de FTFE."), Browsable(False)> _
    Public Property CheckBoxFechaComunicacionFTFE() As CheckBox
        Get
            Return uxchkFechaComFTFE
        End Get
        Set(ByVal value As CheckBox)
            uxchkFechaComFTFE = value
        End Set
    End Property
#End Region
#Region "CHK Tipo Producto"
    <Description("Obtiene el control CheckBox de tipo de producto."), Browsable(False)> _
       Public Property CheckBoxTipoProducto() As CheckBox
        Get
            Return uxchkTipoProducto
        End Get
        Set(ByVal value As CheckBox)
            uxchkTipoProducto = value
        End Set
    End Property
#End Region
#Region "CHK Estado"
    <Description("Obtiene el control CheckBox de estado."), Browsable(False)> _
        Public Property CheckBoxEstado() As CheckBox
        Get
            Return uxchkEstado
        End Get
        Set(ByVal value As CheckBox)
            uxchkEstado = value
        End Set
    End Property
#End Region
#Region "CHK Modalidad"
    <Description("Obtiene el control CheckBox de modalidad."), Browsable(False)> _
    Public Property CheckBoxModalidad() As CheckBox
        Get
            Return uxchkModalidad
        End Get
        Set(ByVal value As CheckBox)
            uxchkModalidad = value
        End Set
    End Property
#End Region
#Region "CHK Agrupacion"
    <Description("Obtiene el control CheckBox de agrupación."), Browsable(False)> _
        Public Property CheckBoxAgrupacion() As CheckBox
        Get
            Return uxchkAgrupacion
        End Get
        Set(ByVal value As CheckBox)
            uxchkAgrupacion = value
        End Set
    End Property
#End Region
#Region "TXT Codigo de accion"
    ''' <summary>
    ''' The action-code TextBox is the value control that CargaFiltro receives with
    ''' uxchkCodigoAccion, and its TextChanged also raises ValoresModificados.
    ''' </summary>
    <Description("Obtiene el control TextBox de código de acción."), Browsable(False)> _
   Public Property TextBoxCodigoAccion() As TextBox
        Get
            Return uxtxtCodigoAccion
        End Get
        Set(ByVal value As TextBox)
            uxtxtCodigoAccion = value
        End Set
    End Property
#End Region
#Region "TXT Codigo curso"
    <Description("Obtiene el control TextBox de código de curso."), Browsable(False)> _
        Public Property TextBoxCodigoCurso() As TextBox
        Get
            Return uxtxtCodigoCurso
        End Get
        Set(ByVal value As TextBox)
            uxtxtCodigoCurso = value
        End Set
    End Property
#End Region
#Region "TXT Año"
    ''' <summary>
    ''' Typed as TextBoxI rather than TextBox. At runtime Load writes the current year into it
    ''' before checking uxchkAño.
    ''' </summary>
    <Description("Obtiene el control TextBox de año."), Browsable(False)> _
           Public Property TextBoxAño() As TextBoxI
        Get
            Return uxtxtAño
        End Get
        Set(ByVal value As TextBoxI)
            uxtxtAño = value
        End Set
    End Property
#End Region
#Region "TXT Denominacion"
    <Description("Obtiene el control TextBox de denominación."), Browsable(False)> _
       Public Property TextBoxDenominacion() As TextBox
        Get
            Return uxtxtDenominacion
        End Get
        Set(ByVal value As TextBox)
            uxtxtDenominacion = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Inicio Desde"
    ''' <summary>
    ''' The from and to pickers of each date criterion are passed together, with a label, to
    ''' CargaFiltro by that criterion's CheckedChanged handler.
    ''' </summary>
    <Description("Obtiene el control DateTimePicker de fecha de inicio desde."), Browsable(False)> _
    Public Property DateTimePickerFechaInicioDesde() As DateTimePicker
        Get
            Return uxpckFechaInicioDesde
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaInicioDesde = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Inicio Hasta"
    <Description("Obtiene el control DateTimePicker de fecha de inicio hasta."), Browsable(False)> _
     Public Property DateTimePickerFechaInicioHasta() As DateTimePicker
        Get
            Return uxpckFechaInicioHasta
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaInicioHasta = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Fin Desde"
    <Description("Obtiene el control DateTimePicker de fecha de fin desde."), Browsable(False)> _
          Public Property DateTimePickerFechaFinDesde() As DateTimePicker
        Get
            Return uxpckFechaFinDesde
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaFinDesde = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Fin Hasta"
    <Description("Obtiene el control DateTimePicker de fecha de fin hasta."), Browsable(False)> _
  Public Property DateTimePickerFechaFinHasta() As DateTimePicker
        Get
            Return uxpckFechaFinHasta
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaFinHasta = value
        End Set
    End Property
#End Region
#Region "CMB Bonificado"
    ''' <summary>
    ''' Typed as ComboBoxI. Its SelectedValue decides whether uxchkFechaBonificado is shown, so
    ''' replacing it also changes which control drives that visibility.
    ''' </summary>
    <Description("Obtiene el control ComboBox de bonificado."), Browsable(False)> _
    Public Property ComboBoxBonificado() As ComboBoxI
        Get
            Return uxcmbBonificado
        End Get
        Set(ByVal value As ComboBoxI)
            uxcmbBonificado = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Bonificado Desde"
    <Description("Obtiene el control DateTimePicker de fecha de bonificado desde."), Browsable(False)> _
    Public Property DateTimePickerFechaBonificadoDesde() As DateTimePicker
        Get
            Return uxpckFechaBonificadoDesde
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaBonificadoDesde = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Bonificado Hasta"
    <Description("Obtiene el control DateTimePicker de fecha de bonificado hasta."), Browsable(False)> _
    Public Property DateTimePickerFechaBonificadoHasta() As DateTimePicker
        Get
            Return uxpckFechaBonificadoHasta
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaBonificadoHasta = value
        End Set
    End Property
#End Region
#Region "CMB Delegacion"
    ''' <summary>
    ''' The delegación, entidad impartidora and agrupación combos are filled by CargaCombo from
    ''' stored procedures the first time their checkbox changes while they are empty.
    ''' </summary>
    <Description("Obtiene el control ComboBox de delegación."), Browsable(False)> _
    Public Property ComboBoxDelegacion() As ComboBox
        Get
            Return uxcmbDelegacion
        End Get
        Set(ByVal value As ComboBox)
            uxcmbDelegacion = value
        End Set
    End Property
#End Region
#Region "CMB Entidad Impartidora"
    <Description("Obtiene el control ComboBox de entidad impartidora."), Browsable(False)> _
    Public Property ComboBoxEntidadImpartidora() As ComboBox
        Get
            Return uxcmbEntidadImpartidora
        End Get
        Set(ByVal value As ComboBox)
            uxcmbEntidadImpartidora = value
        End Set
    End Property
#End Region
#Region "CMB Agrupacion"
    <Description("Obtiene el control ComboBox de agrupación."), Browsable(False)> _
        Public Property ComboBoxAgrupacion() As ComboBox
        Get
            Return uxcmbAgrupacion
        End Get
        Set(ByVal value As ComboBox)
            uxcmbAgrupacion = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Comunicacion FTFE Desde"
    <Description("Obtiene el control DateTimePicker de fecha de comunicación de FTFE desde."), Browsable(False)> _
        Public Property DateTimePickerFechaComunicacionFTFEDesde() As DateTimePicker
        Get
            Return uxpckFechaComFTFEDesde
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaComFTFEDesde = value
        End Set
    End Property
#End Region
#Region "Pick Fecha Comunicacion FTFE Hasta"
    <Description("Obtiene el control DateTimePicker de fecha de comunicación de FTFE hasta."), Browsable(False)> _
     Public Property DateTimePickerFechaComunicacionFTFEHasta() As DateTimePicker
        Get
            Return uxpckFechaComFTFEHasta
        End Get
        Set(ByVal value As DateTimePicker)
            uxpckFechaComFTFEHasta = value
        End Set
    End Property
#End Region
#Region "LST Tipo Producto"
    ''' <summary>
    ''' The three ListBoxes are filled by ComunFE.Datos.CargaTipos the first time their checkbox
    ''' changes state while they have no items.
    ''' </summary>
    <Description("Obtiene el control ListBox de tipo de producto."), Browsable(False)> _
    Public Property ListBoxTipoProducto() As ListBox
        Get
            Return uxlstTipoProducto
        End Get
        Set(ByVal value As ListBox)
            uxlstTipoProducto = value
        End Set
    End Property
#End Region
#Region "LST Estado"
    <Description("Obtiene el control ListBox de estado."), Browsable(False)> _
       Public Property ListBoxEstado() As ListBox
        Get
            Return uxlstEstado
        End Get
        Set(ByVal value As ListBox)
            uxlstEstado = value
        End Set
    End Property
#End Region
#Region "LST Modalidad"
    <Description("Obtiene el control ListBox de modalidad."), Browsable(False)> _
       Public Property ListBoxModalidad() As ListBox
        Get
            Return uxlstModalidad
        End Get
        Set(ByVal value As ListBox)
            uxlstModalidad = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Runs when the control loads. It tells design-time hosting apart from a running application
    ''' by the name of the current process, not by DesignMode.
    ''' </summary>
    Private Sub FiltroCursos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Inside the Visual Studio process only appearance changes: the control and each criterion
        ' CheckBox get transparent backgrounds, and no default filter is applied.
        If Process.GetCurrentProcess.ProcessName = "devenv" Then
            'Si se está visualizando en Visual studio
            Me.BackColor = Color.Transparent
            uxchkAgrupacion.BackColor = Color.Transparent
            uxchkBonificado.BackColor = Color.Transparent
            uxchkCodigoAccion.BackColor = Color.Transparent
            uxchkCodigoCurso.BackColor = Color.Transparent
            uxchkAño.BackColor = Color.Transparent
            uxchkDelegacion.BackColor = Color.Transparent
            uxchkDenominacion.BackColor = Color.Transparent
            uxchkEntidadImpartidora.BackColor = Color.Transparent
            uxchkEstado.BackColor = Color.Transparent
            uxchkFechaBonificado.BackColor = Color.Transparent
            uxchkFechaComFTFE.BackColor = Color.Transparent
            uxchkFechaFin.BackColor = Color.Transparent
            uxchkFechaInicio.BackColor = Color.Transparent
            uxchkModalidad.BackColor = Color.Transparent
            uxchkTipoProducto.BackColor = Color.Transparent
        Else
            'Si está visualizado  en runtime
            uxtxtAño.Text = CStr(Date.Today.Year)
            ' Order matters: the year text is written first, so when checking the box fires
            ' uxchkAño_CheckedChanged, CargaFiltro already sees the current year. The TextChanged
            ' handler and, if the box was unchecked, the CheckedChanged handler both raise
            ' ValoresModificados. A listener attached before Load can therefore get two
            ' notifications here.
            uxchkAño.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Pattern shared by the CheckedChanged handlers below. Each one skips work in design mode,
    ''' gives CargaFiltro the checkbox and its value control, then notifies listeners. The event
    ''' fires on unchecking as well as checking, so listeners see a criterion dropped as well as
    ''' added.
    ''' </summary>
    Private Sub uxchkCodigoAccion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkCodigoAccion.CheckedChanged

        ' In design mode the handler exits before calling into ControlUX or raising the event.
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkCodigoAccion, uxtxtCodigoAccion)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' TextChanged fires on each edit, so this raises ValoresModificados once per character typed
    ''' or deleted. It fires whether or not uxchkCodigoAccion is checked.
    ''' </summary>
    Private Sub uxtxtCodigoAccion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtxtCodigoAccion.TextChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Same steps as the action-code handler, applied to the course-code TextBox.
    ''' </summary>
    Private Sub uxchkCodigoCurso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkCodigoCurso.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkCodigoCurso, uxtxtCodigoCurso)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Besides user clicks, this is reached from Load when it checks the year box at runtime.
    ''' </summary>
    Private Sub uxchkAño_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAño.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkAño, uxtxtAño)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Fires for the default year written by Load as well as for user edits, regardless of the
    ''' checkbox state.
    ''' </summary>
    Private Sub uxtxtAño_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtxtAño.TextChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Pairs the denominación checkbox with its TextBox in the shared pattern.
    ''' </summary>
    Private Sub uxchkDenominacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDenominacion.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkDenominacion, uxtxtDenominacion)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Date criteria pass four controls to CargaFiltro: the checkbox, the from picker, the to
    ''' picker and the label between them. The end-date, bonificado-date and FTFE-date handlers use
    ''' the same shape.
    ''' </summary>
    Private Sub uxchkFechaInicio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaInicio.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkFechaInicio, uxpckFechaInicioDesde, uxpckFechaInicioHasta, uxlblFechaInicio)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' End-date range: uxchkFechaFin with its from and to pickers and uxlblFechaFin.
    ''' </summary>
    Private Sub uxchkFechaFin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaFin.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkFechaFin, uxpckFechaFinDesde, uxpckFechaFinHasta, uxlblFechaFin)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Lazy fill: the first toggle loads the bonificación types. Later toggles find Items.Count
    ''' greater than 0 and skip the load, so the items are not added twice.
    ''' </summary>
    Private Sub uxchkBonificado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkBonificado.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkBonificado, uxcmbBonificado)
        ' CargaFiltro has already run, so on the very first toggle it acts on a combo that is
        ' still empty.
        If uxcmbBonificado.Items.Count = 0 Then
            ComunFE.Datos.CargaTipos(uxcmbBonificado, ComunFE.Datos.TipoDefinicion.TiposBonificacionCurso)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' The user can only click this box while it is visible, which the bonificado combo handler
    ''' controls. That handler also reaches this method by unchecking the box.
    ''' </summary>
    Private Sub uxchkFechaBonificado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaBonificado.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkFechaBonificado, uxpckFechaBonificadoDesde, uxpckFechaBonificadoHasta, uxlblFechaBonificado)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub


    ''' <summary>
    ''' Same lazy pattern, but CargaCombo loads from up_fe_Delegaciones_Select, displaying Nombre
    ''' and using IdDelegacion as the value.
    ''' </summary>
    Private Sub uxchkDelegacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDelegacion.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkDelegacion, uxcmbDelegacion)
        If uxcmbDelegacion.Items.Count = 0 Then
            ' The two trailing arguments, True and False, match the other CargaCombo calls in this
            ' class.
            Recursos.Comun.ControlUX.CargaCombo(uxcmbDelegacion, "up_fe_Delegaciones_Select", "Nombre", "IdDelegacion", True, False)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Lazy load from up_fe_EntidadesImpartidoras_Select, displaying RazonSocial with
    ''' IdEntidadImpartidora as the value.
    ''' </summary>
    Private Sub uxchkEntidadImpartidora_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEntidadImpartidora.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkEntidadImpartidora, uxcmbEntidadImpartidora)
        If uxcmbEntidadImpartidora.Items.Count = 0 Then
            Recursos.Comun.ControlUX.CargaCombo(uxcmbEntidadImpartidora, "up_fe_EntidadesImpartidoras_Select", "RazonSocial", "IdEntidadImpartidora", True, False)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' FTFE communication date range, using the same four-control shape as the other date criteria.
    ''' </summary>
    Private Sub uxchkFechaComFTFE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaComFTFE.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkFechaComFTFE, uxpckFechaComFTFEDesde, uxpckFechaComFTFEHasta, uxlblFechaComFTFE)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Product types are loaded through CargaTipos with TiposProducto, only while the list has no
    ''' items.
    ''' </summary>
    Private Sub uxchkTipoProducto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkTipoProducto.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkTipoProducto, uxlstTipoProducto)
        If uxlstTipoProducto.Items.Count = 0 Then
            ComunFE.Datos.CargaTipos(uxlstTipoProducto, ComunFE.Datos.TipoDefinicion.TiposProducto)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Raises the event on any selection change in the product-type list, even when
    ''' uxchkTipoProducto is unchecked.
    ''' </summary>
    Private Sub uxlstTipoProducto_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstTipoProducto.SelectedValueChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Course states are loaded on the first toggle with TiposEstadoCurso. After that the existing
    ''' items are kept across toggles.
    ''' </summary>
    Private Sub uxchkEstado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEstado.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkEstado, uxlstEstado)
        If uxlstEstado.Items.Count = 0 Then
            ComunFE.Datos.CargaTipos(uxlstEstado, ComunFE.Datos.TipoDefinicion.TiposEstadoCurso)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Selection changes in the state list notify listeners whatever the checkbox state.
    ''' </summary>
    Private Sub uxlstEstado_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstEstado.SelectedValueChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Modalities are loaded with TipoDefinicion.ModalidadesAccionesFormativas, again only while
    ''' the list is empty.
    ''' </summary>
    Private Sub uxchkModalidad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkModalidad.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkModalidad, uxlstModalidad)
        If uxlstModalidad.Items.Count = 0 Then
            ComunFE.Datos.CargaTipos(uxlstModalidad, ComunFE.Datos.TipoDefinicion.ModalidadesAccionesFormativas)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Selection changes in the modality list raise the event directly.
    ''' </summary>
    Private Sub uxlstModalidad_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstModalidad.SelectedValueChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Bound to uxcmbBonificado through its Handles clause, although the method name says
    ''' Bonificacion. It ties the visibility of the bonificado-date criterion to the chosen
    ''' bonificado value.
    ''' </summary>
    Private Sub uxcmbBonificacion_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbBonificado.SelectedValueChanged
        ' CInt converts SelectedValue, and Nothing converts to 0. Example: value 61 shows
        ' uxchkFechaBonificado, while no selection (0) or any other value hides it.
        If CInt(uxcmbBonificado.SelectedValue) = 61 Then
            uxchkFechaBonificado.Visible = True
        Else
            ' Hiding alone would leave a checked criterion out of view, so the next line also
            ' unchecks it.
            uxchkFechaBonificado.Visible = False
            ' If the box was checked, this fires uxchkFechaBonificado_CheckedChanged. That handler
            ' calls CargaFiltro for the bonificado date pickers and raises ValoresModificados, so
            ' this one selection change notifies listeners twice.
            uxchkFechaBonificado.Checked = False
        End If
        ' Raised for every bonificado selection change, whether the date checkbox was affected or
        ' not.
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub


    ''' <summary>
    ''' Agrupación uses the same lazy pattern, loading from up_fe_ConveniosAgrupacion_Select with
    ''' Nombre displayed and IdConvenioAgrupacion as the value.
    ''' </summary>
    Private Sub uxchkAgrupacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAgrupacion.CheckedChanged
        If MyBase.DesignMode Then Exit Sub
        Recursos.Comun.ControlUX.CargaFiltro(uxchkAgrupacion, uxcmbAgrupacion)
        If uxcmbAgrupacion.Items.Count = 0 Then
            Recursos.Comun.ControlUX.CargaCombo(uxcmbAgrupacion, "up_fe_ConveniosAgrupacion_Select", "Nombre", "IdConvenioAgrupacion", True, False)
        End If
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Raises the event on any agrupación selection change, independent of uxchkAgrupacion.
    ''' </summary>
    Private Sub uxcmbAgrupacion_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbAgrupacion.SelectedValueChanged
        If MyBase.DesignMode Then Exit Sub
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

End Class
