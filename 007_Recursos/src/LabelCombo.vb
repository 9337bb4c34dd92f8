''' <summary>
''' A labelled drop-down control that wraps the inner combo uxcmbFiltro. It keeps its own copy of
''' the selected value in mySelectedValue and raises SelectedValueChanged only when a resync finds
''' that value has really changed. Data comes from a stored procedure through
''' Comun.ControlUX.CargaCombo when AutoCargarDatos is on; otherwise the host is asked through
''' DatosNecesitados. Cargar must run at runtime before the data and the "Actualizar" context menu
''' exist. Enlaces, PonerValor and BorrarValor connect the selection to the data layer. Link style
''' underlines the text, and clicking it opens FormularioLink for the selected Id.
''' </summary>
<System.ComponentModel.DefaultEvent("SelectedValueChanged"), System.ComponentModel.ToolboxItem(True)> _
Public Class LabelCombo
    Inherits Recursos.LabelBase

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Eventos"

    ''' <summary>
    ''' Raised from the mouse-click handler just before Link tries to open the form, so handlers run
    ''' even when Link then does nothing because the value is not positive.
    ''' </summary>
    Public Event ClickLink(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by CargaDatos when AutoCargarDatos is False, leaving the host to fill the combo
    ''' itself.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised only from uxcmbFiltro_SelectedValueChanged, and only when the cached value differs
    ''' from the combo's current SelectedValue; the other shadowed events are re-raised on every
    ''' matching inner event.
    ''' </summary>
    Public Shadows Event SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Shadows Event TextChangedComboBox(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event LostFocusComboBox(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event KeyUpComboBox(ByVal sender As Object, ByVal e As KeyEventArgs)

#End Region

#Region "Declaraciones"

    ''' <summary>
    ''' Copied into the inner combo by Cargar before the first load, and emptied whenever
    ''' CargarConSiNo is set to True.
    ''' </summary>
    Private myCustomTable As New ComboBoxI.CustomTableI
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroMostrar As String
    Private sMiembroValor As String
    Private bAnadirElementoSinAsignar As Boolean
    Private myGestorParametrosSelect As New Comun.Datos.MultiDataParametrosSelect
    ''' <summary>
    ''' Decides how PonerValor applies a row: by display text or by bound value. Valor is the
    ''' default.
    ''' </summary>
    Private iModoSeleccionLista As Comun.ControlUX.ModoSeleccionLista = Comun.ControlUX.ModoSeleccionLista.Valor
    Private bUsarCustomTable As Boolean
    ''' <summary>
    ''' Last selected value seen by the resync handler. Valor reads this cache rather than the
    ''' combo's live SelectedValue, so the cache stays stale until one of the inner event handlers
    ''' runs.
    ''' </summary>
    Private mySelectedValue As Object

    ''' <summary>
    ''' Both fields stay Nothing until Cargar creates them at runtime; WithEvents wires
    ''' myMenuActualizar_Click once the item is assigned.
    ''' </summary>
    Private WithEvents myContextMenuStrip As ContextMenuStrip
    Private WithEvents myMenuActualizar As ToolStripMenuItem

    Private bEstiloLink As Boolean = False
    ''' <summary>
    ''' Form opened by Link. When this instance has been disposed, Link replaces it with a new
    ''' instance of the same runtime type.
    ''' </summary>
    Private myFormularioLink As Comun.ControlUX.GalvaraFormModi20
#End Region

#Region "Propiedades"

    <ComponentModel.Description("Obtiene el control ComboBox asociado."), _
     ComponentModel.Browsable(False)> _
    Public ReadOnly Property ComboBox() As ComboBoxI
        Get
            ' Gives direct access to the inner combo; changes made through it reach
            ' mySelectedValue only when the inner combo raises one of the handled events.
            Return Me.uxcmbFiltro
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("Obtiene o establece el valor seleccionado del ComboBox.")> _
    Public Overrides Property Valor() As Object
        Get
            ' Returns the cache, not uxcmbFiltro.SelectedValue.
            Return mySelectedValue
        End Get
        Set(ByVal value As Object)
            ' The cache is not written here; it is updated by uxcmbFiltro_SelectedValueChanged
            ' when the inner combo reports the change.
            Me.uxcmbFiltro.SelectedValue = value
            ' Colorear el texto.
            Me.ColorTexto()
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("Obtiene el valor del control (para uso interno).")> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            ' Returns the same cached value as Valor.
            Return Me.Valor
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Integer).")> _
    Public ReadOnly Property ValorNullableOfInteger() As Integer?
        Get
            Dim retorno As New Integer?
            ' IsNumeric is False for Nothing, DBNull and non-numeric text, and those fall to the
            ' DevolverNulos choice. For example, "12" gives 12, while "abc" gives Nothing when
            ' DevolverNulos is True and 0 otherwise.
            If IsNumeric(mySelectedValue) Then
                ' A fractional value is rounded to the nearest even integer, so 2.5 becomes 2 and
                ' 3.5 becomes 4.
                retorno = CType(mySelectedValue, Integer)
            Else
                If Me.DevolverNulos Then
                    retorno = Nothing
                Else
                    retorno = 0
                End If
            End If

            Return retorno
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Byte).")> _
    Public ReadOnly Property ValorNullableOfByte() As Byte?
        Get
            Dim retorno As New Byte?
            ' Passing IsNumeric does not guarantee a Byte fits: a cached 300 is numeric, yet the
            ' conversion below raises an OverflowException instead of returning a value.
            If IsNumeric(mySelectedValue) Then
                retorno = CType(mySelectedValue, Byte)
            Else
                If Me.DevolverNulos Then
                    retorno = Nothing
                Else
                    retorno = 0
                End If
            End If

            Return retorno
        End Get
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece el modo de selección cuando se utiliza el método PonerValor. Puede ser por texto o por valor.")> _
    Public Property ModoSeleccionLista() As Comun.ControlUX.ModoSeleccionLista
        Get
            ' Read by PonerValor; has no effect on selections made by the user or through Valor.
            Return iModoSeleccionLista
        End Get
        Set(ByVal value As Comun.ControlUX.ModoSeleccionLista)
            iModoSeleccionLista = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Enlaces() As Comun.Datos.GestorEnlaces
        Get
            ' VB string equality treats Nothing as equal to String.Empty, so a NombreCampo or
            ' NombreParametro left as Nothing also throws here.
            If sNombreCampo = String.Empty Then Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            If sNombreParametro = String.Empty Then Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            Dim myGestorEnlaces As New Comun.Datos.GestorEnlaces
            ' With AutoGuardar off, an empty GestorEnlaces is returned. With AutoGuardar on,
            ' exactly one link is added: the cached value, or DBNull when the list is empty or
            ' nothing is selected.
            If Me.AutoGuardar Then
                If Me.uxcmbFiltro.Items.Count <> 0 AndAlso Me.uxcmbFiltro.SelectedIndex <> -1 Then
                    myGestorEnlaces.Add(Me.sNombreCampo, Me.sNombreParametro).Valor = Me.Valor
                Else
                    myGestorEnlaces.Add(Me.sNombreCampo, Me.sNombreParametro).Valor = DBNull.Value
                End If
            End If
            Return myGestorEnlaces
        End Get
    End Property

    <System.ComponentModel.Category("Varios (ComboBox)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño.")> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return Me.bUsarCustomTable
        End Get
        Set(ByVal value As Boolean)
            Me.bUsarCustomTable = value

            ' Re-evaluates whether the "Actualizar" item is shown, because the rule depends on
            ' this flag.
            Call ControlarVisibilidadContextMenuStrip()
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content), _
     System.ComponentModel.Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño."), _
     System.ComponentModel.Category("Varios (ComboBox)")> _
    Public Property CustomTable() As ComboBoxI.CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal value As ComboBoxI.CustomTableI)
            myCustomTable = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (ComboBox)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Cuando está establecido en True habilita el modo de selección mediante escritura.")> _
    Public Property UsarComboEscribe() As Boolean
        Get
            Return Me.uxcmbFiltro.UsarComboEscribe
        End Get
        Set(ByVal value As Boolean)
            Me.uxcmbFiltro.UsarComboEscribe = value
            ' Only True forces DropDown. Setting it to False leaves the current style as it is.
            If value Then Me.DropDownStyle = ComboBoxStyle.DropDown
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Category("Varios (ComboBox)"), _
     System.ComponentModel.Description("Cuando está establecido en True obliga al control a tener siempre un elemento seleccionado.")> _
    Public Property SeleccionarSiempre() As Boolean
        Get
            Return Me.uxcmbFiltro.SeleccionarSiempre
        End Get
        Set(ByVal value As Boolean)
            Me.uxcmbFiltro.SeleccionarSiempre = value
        End Set
    End Property

    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Varios (ComboBox)")> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            Return Me.uxcmbFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.uxcmbFiltro.ColorFoco = value
        End Set
    End Property

    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Varios (ComboBox)"), _
    System.ComponentModel.DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return Me.uxcmbFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            Me.uxcmbFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (ComboBox)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece si se cargará el combo con los valores Sí - 1, No - 0.")> _
    Public Property CargarConSiNo() As Boolean
        Get
            Return Me.uxcmbFiltro.CargarConSiNo
        End Get
        Set(ByVal value As Boolean)
            Me.uxcmbFiltro.CargarConSiNo = value
            ' Quitar todo en la colección del CustomTable. No debe dejar elementos en esta propiedad en combinación con CargarConSiNo = True.
            If Me.uxcmbFiltro.CargarConSiNo Then Me.myCustomTable.Clear()

            ' Verificar la visibilidad del ContextMenuStrip.
            Call ControlarVisibilidadContextMenuStrip()
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Varios (ComboBox)"), _
     System.ComponentModel.Description("Obtiene o establece un valor que especifica el estilo del cuadro combinado.")> _
    Public Shadows Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
        Get
            Return Me.uxcmbFiltro.DropDownStyle
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBoxStyle)
            Me.uxcmbFiltro.DropDownStyle = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (acceso a datos)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece si el control cargará los datos del ComboBox automáticamente.")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return Me.bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            ' Also feeds the menu-visibility rule, so the helper below is called again.
            Me.bAutoCargarDatos = value

            ' Verificar la visibilidad del ContextMenuStrip.
            Call ControlarVisibilidadContextMenuStrip()
        End Set
    End Property

    <System.ComponentModel.Category("Varios (acceso a datos)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el ComboBox.")> _
    Public Property ProcSelect() As String
        Get
            Return Me.sProcSelect
        End Get
        Set(ByVal value As String)
            Me.sProcSelect = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el ComboBox."), _
     System.ComponentModel.Category("Varios (acceso a datos)")> _
    Public Property MiembroMostrar() As String
        Get
            Return Me.sMiembroMostrar
        End Get
        Set(ByVal value As String)
            Me.sMiembroMostrar = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (acceso a datos)"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el ComboBox.")> _
    Public Property MiembroValor() As String
        Get
            Return Me.sMiembroValor
        End Get
        Set(ByVal value As String)
            Me.sMiembroValor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Varios (acceso a datos)"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el ComboBox.")> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return Me.bAnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            Me.bAnadirElementoSinAsignar = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Varios (acceso a datos)"), _
     System.ComponentModel.Description("Colección de parámetros del procedimiento Select.")> _
    Public Property ParametrosSelect() As Comun.Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As Comun.Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece si se activara la visualización estilo link."), _
     System.ComponentModel.Browsable(True)> _
    Public Property EstiloLink() As Boolean
        Get
            Return bEstiloLink
        End Get
        Set(ByVal value As Boolean)
            bEstiloLink = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece el formulario de la visualización estilo link."), _
     System.ComponentModel.Browsable(False)> _
    Public Property FormularioLink() As Comun.ControlUX.GalvaraFormModi20
        Get
            Return myFormularioLink
        End Get
        Set(ByVal value As Comun.ControlUX.GalvaraFormModi20)
            myFormularioLink = value
        End Set
    End Property
#End Region

#Region "Métodos Públicos"
    Protected Overrides Sub Cargar()
        ' Runs only outside design time. The CustomTable mode and items are handed to the inner
        ' combo before CargaDatos, so a load sees them. The context menu is built after loading,
        ' so earlier ControlarVisibilidadContextMenuStrip calls found no item and did nothing.
        If Not Declaraciones.GLOBAL_TiempoDiseno Then
            Me.uxcmbFiltro.UsarCustomTable = Me.bUsarCustomTable
            Me.uxcmbFiltro.CustomTable = Me.myCustomTable
            ' Carga de datos.
            Call Me.CargaDatos()

            ' ContextMenuStrip para poder actualizar los datos del combo sin programar nada en el proyecto.
            myContextMenuStrip = New ContextMenuStrip()
            myMenuActualizar = New ToolStripMenuItem()

            myMenuActualizar.Text = "Actualizar"

            myContextMenuStrip.Items.Add(myMenuActualizar)

            ' The menu is attached to this control, not to uxcmbFiltro.
            Me.ContextMenuStrip = myContextMenuStrip
        End If
    End Sub

    Private Sub uxcmbFiltro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.SelectedIndexChanged
        ' The value resync runs first, so SelectedValueChanged, when it fires, comes before
        ' SelectedIndexChanged.
        Call uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent SelectedIndexChanged(sender, e)
    End Sub

    Private Sub uxcmbFiltro_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.SelectedValueChanged
        Try
            ' Ojo con convertir SelectedValue a otro tipo, por ejemplo a integer, en un combo con elementos no numéricos genera excepción. Trato los errores.
            If uxcmbFiltro.SelectedValue Is Nothing AndAlso Not mySelectedValue Is Nothing Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf mySelectedValue Is Nothing AndAlso Not uxcmbFiltro.SelectedValue Is Nothing Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf uxcmbFiltro.SelectedValue Is Convert.DBNull AndAlso mySelectedValue IsNot Convert.DBNull Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf mySelectedValue Is Convert.DBNull AndAlso uxcmbFiltro.SelectedValue IsNot Convert.DBNull Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf Not Comun.Datos.IsNullOrNothing(uxcmbFiltro.SelectedValue) AndAlso Not Comun.Datos.IsNullOrNothing(mySelectedValue) AndAlso CType(uxcmbFiltro.SelectedValue, Integer) <> CType(mySelectedValue, Integer) Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            End If
            ' Colorear el texto.
            Me.ColorTexto()
        Catch ex As Exception
            ' Object.Equals accepts Nothing on either side, so this fallback compares any pair of
            ' values without throwing and fires only when they differ.
            If Not Object.Equals(mySelectedValue, uxcmbFiltro.SelectedValue) Then
                mySelectedValue = uxcmbFiltro.SelectedValue
                RaiseEvent SelectedValueChanged(sender, e)
            End If
            ' Colorear el texto.
            Me.ColorTexto()
        End Try
    End Sub

    Private Sub uxcmbFiltro_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.SelectionChangeCommitted
        ' Commits, text edits and key releases all resync the cache first, so the re-raised event
        ' sees an up-to-date Valor.
        Call uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent SelectionChangeCommitted(sender, e)
    End Sub

    Private Sub uxcmbFiltro_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.TextChanged
        Call uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent TextChangedComboBox(sender, e)
    End Sub

    Private Sub uxcmbFiltro_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxcmbFiltro.KeyUp
        Call uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent KeyUpComboBox(sender, e)
    End Sub

    Private Sub uxcmbFiltro_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.LostFocus
        ' Unlike the other forwarders, this one does not resync the cache.
        RaiseEvent LostFocusComboBox(sender, e)
    End Sub

    Public Overridable Sub CargaDatos()
        Try
            ' AutoCargarDatos chooses the path: True loads through the stored procedure here,
            ' False only raises DatosNecesitados.
            If Me.bAutoCargarDatos Then
                Me.Cursor = Cursors.WaitCursor
                ' A missing GLOBAL_Conexion or an empty ProcSelect both lead to the exception
                ' below. The outer Catch then resets the cursor and logs the error, so nothing
                ' reaches the caller.
                If GLOBAL_Conexion IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.sProcSelect) Then
                    ' Unbinding first means CargaCombo starts from an empty combo rather than the
                    ' previous binding.
                    Me.uxcmbFiltro.DataSource = Nothing
                    ' Passes Parametros.Clonar() rather than the ParametrosSelect collection
                    ' itself, and reuses the inner combo's UsarComboEscribe setting.
                    Comun.ControlUX.CargaCombo(Me.uxcmbFiltro, Me.sProcSelect, Me.sMiembroMostrar, Me.sMiembroValor, Me.uxcmbFiltro.UsarComboEscribe, Me.bAnadirElementoSinAsignar, Me.myGestorParametrosSelect.Parametros.Clonar())
                    ' Ports #012000001#.
                    Call uxcmbFiltro_SelectedValueChanged(Me, EventArgs.Empty)
                Else
                    Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
                End If
                ' Reached only on success; the Catch block below resets the cursor on failure.
                Me.Cursor = Cursors.Default
            Else
                RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Public Sub CargaDatosAhora()
        ' Forces the procedure path for one call and then restores the caller's setting.
        ' CargaDatos catches Exception itself, so a failed load does not skip the restore.
        Dim bAnteriorAutoCargarDatos As Boolean
        bAnteriorAutoCargarDatos = Me.bAutoCargarDatos
        Me.bAutoCargarDatos = True
        Call Me.CargaDatos()
        Me.bAutoCargarDatos = bAnteriorAutoCargarDatos
    End Sub

    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        ' A Nothing row is treated as a clear request.
        If dataRow Is Nothing Then
            Me.BorrarValor()
        Else
            Select Case Me.iModoSeleccionLista
                ' Texto mode selects by display text using the column's ToString, and Valor mode
                ' assigns the raw column value through Valor. Any other mode value leaves the
                ' combo untouched.
                Case Comun.ControlUX.ModoSeleccionLista.Texto
                    Me.uxcmbFiltro.Text = dataRow(Me.sNombreCampo).ToString
                Case Comun.ControlUX.ModoSeleccionLista.Valor
                    Me.Valor = dataRow(Me.sNombreCampo)
            End Select
        End If
    End Sub

    Public Overrides Sub BorrarValor()
        ' IgnorarBorrarValor turns clearing into a no-op.
        If Not Me.IgnorarBorrarValor Then
            ' When SeleccionarSiempre is on and there are items, clearing selects the first item;
            ' otherwise it deselects with index -1.
            If Me.uxcmbFiltro.SeleccionarSiempre AndAlso Me.uxcmbFiltro.Items.Count > 0 Then
                Me.uxcmbFiltro.SelectedIndex = 0
            Else
                Me.uxcmbFiltro.SelectedIndex = -1
            End If
        End If
    End Sub

#End Region

#Region "Menú contextual y estilo link"

    Private Sub ControlarVisibilidadContextMenuStrip()
        ' Shown when AutoCargarDatos is True, or when neither CargarConSiNo nor UsarCustomTable is
        ' set. For example, AutoCargarDatos False with UsarCustomTable True hides the item, while
        ' all three False shows it. Before Cargar creates the item, this does nothing.
        If myMenuActualizar IsNot Nothing Then myMenuActualizar.Visible = Me.bAutoCargarDatos Or (Not uxcmbFiltro.CargarConSiNo And Not bUsarCustomTable)
    End Sub

    Private Sub myMenuActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuActualizar.Click
        Try
            ' Reloads only when a CustomTable is in use or ProcSelect has a value. CargaDatosAhora
            ' then forces the procedure path, and errors are swallowed here.
            If Me.bUsarCustomTable OrElse Not Comun.Datos.IsNullOrNothing(Me.sProcSelect) Then
                Call CargaDatosAhora()
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

    Protected Sub ColorTexto()
        Try
            ' Does nothing unless EstiloLink is on, so colours and font set elsewhere are kept in
            ' normal mode.
            If bEstiloLink Then
                ' The Integer result is used as a Boolean, so any nonzero result, including
                ' negatives, gives the link look, and zero gives plain black text. Link itself
                ' acts only on values above zero.
                If CType(Comun.Datos.IsNullOrNothing(Me.Valor, 0), Integer) Then
                    ' The Font is replaced only when its style actually differs, avoiding a new
                    ' Font object on every resync.
                    If uxcmbFiltro.Font.Style <> FontStyle.Underline Then uxcmbFiltro.Font = New Font(uxcmbFiltro.Font.FontFamily, uxcmbFiltro.Font.Size, FontStyle.Underline)
                    uxcmbFiltro.ForeColor = Color.Blue
                Else
                    If uxcmbFiltro.Font.Style <> FontStyle.Regular Then uxcmbFiltro.Font = New Font(uxcmbFiltro.Font.FontFamily, uxcmbFiltro.Font.Size, FontStyle.Regular)
                    uxcmbFiltro.ForeColor = Color.Black
                End If
            End If
        Catch ex As Exception
            'No Hacer Nada
        End Try
    End Sub

    Private Sub uxcmbFiltro_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxcmbFiltro.MouseClick
        Try
            If bEstiloLink Then
                ' A click counts only when it falls left of the measured text width and the whole
                ' text fits inside the combo's width.
                Dim anchoTexto As Single = Me.MedirAnchoTexto()
                If e.Location.X < anchoTexto Then
                    If anchoTexto < uxcmbFiltro.Width Then
                        RaiseEvent ClickLink(sender, e)
                        Call Link(sender, e)
                    End If
                End If
            End If
        Catch ex As Exception
            'No Hacer Nada
        End Try
    End Sub

    Private Function MedirAnchoTexto() As Single
        ' Using disposes the Graphics object after each measurement; the width is measured in
        ' pixels with the combo's current font.
        Using g As Graphics = uxcmbFiltro.CreateGraphics()
            Return g.MeasureString(uxcmbFiltro.Text, uxcmbFiltro.Font).Width
        End Using
    End Function

    Private Sub uxcmbFiltro_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.MouseLeave
        Try
            If bEstiloLink Then
                ' Leaving the combo always restores the default cursor in link mode, whatever the
                ' last mouse move chose.
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            'No Hacer Nada
        End Try
    End Sub


    Private Sub uxtxtFiltro_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxcmbFiltro.MouseMove
        Try
            If bEstiloLink Then
                ' The hand cursor needs four things together: the pointer over the text, a nonzero
                ' value, an underlined font and text that fits the combo. Exit Sub skips the IBeam
                ' fallback only in that case.
                Dim anchoTexto As Single = Me.MedirAnchoTexto()
                If e.Location.X < anchoTexto Then
                    If CType(Comun.Datos.IsNullOrNothing(Me.Valor, 0), Integer) Then
                        If uxcmbFiltro.Font.Underline Then
                            If anchoTexto < uxcmbFiltro.Width Then
                                Me.Cursor = Cursors.Hand
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                Me.Cursor = Cursors.IBeam
            End If
        Catch ex As Exception
            'No Hacer Nada
        End Try
    End Sub

    Private Sub Link(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a positive value opens the form; zero, negative and null values do nothing.
        If CType(Comun.Datos.IsNullOrNothing(Me.Valor, 0), Integer) > 0 Then
            Try
                If myFormularioLink IsNot Nothing Then
                    ' The same form instance is reused while it lives; once closed (disposed) a
                    ' new one of its type takes its place. It opens read-only as an MDI child of
                    ' the main form, showing the record whose Id is the selected value.
                    If myFormularioLink.IsDisposed Then myFormularioLink = CType(Activator.CreateInstance(myFormularioLink.GetType()), Comun.ControlUX.GalvaraFormModi20)
                    myFormularioLink.ModoVer = True
                    myFormularioLink.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myFormularioLink.Id = CType(Me.Valor, Integer)
                    ' Any failure while creating, configuring or showing the form is swallowed, so
                    ' a bad Id or form simply leaves nothing shown.
                    myFormularioLink.Show()
                End If
            Catch ex As Exception
                'No Hacer Nada
            End Try
        End If
    End Sub

#End Region

End Class
