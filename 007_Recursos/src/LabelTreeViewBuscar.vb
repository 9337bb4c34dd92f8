' A labelled lookup control that yields an integer id, chosen either by typing into a filter text
' box or from a TreeView in a borderless popup form. In search mode the typed text lists matching
' DataTable rows in a ListBoxI placed on the host form. Cargar creates the list, loads the tree
' and adds a context menu. TextoCambiado loads, filters and places the list, and clears a stale
' id; myListBox_Click and the tree double-click handler commit a choice. Both paths share
' iIdSeleccionado, and rows arrive through the DatosNecesitados event or, with AutoCargarDatos,
' through CargaDatos.
Imports System.ComponentModel

<DefaultEvent("ClickBoton"), ToolboxItem(True)> _
Public Class LabelTreeViewBuscar
    Inherits LabelBase

    ''' <summary>
    ''' Raised when the committed id changes: from the Valor setter, a list pick, a tree
    ''' double-click, or when edited text no longer matches any row.
    ''' </summary>
    Public Event IdSeleccionadoCambiado(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ClickBoton(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TeclaBuscarPulsada(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event ListBoxDesplegado(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised instead of loading when AutoCargarDatos is False. TextoCambiado filters myDataTable
    ''' right after raising it, so rows assigned to the DataTable property inside the handler are
    ''' shown at once.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event KeyPressTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyDownTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyUpTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event GotFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ClickTextBox(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' The committed id, where 0 means nothing is selected. The list and the tree both write this
    ''' field directly, without going through the Valor setter.
    ''' </summary>
    Private iIdSeleccionado As Integer
    Private bBuscador As Boolean
    Private bBotonBuscarVisible As Boolean = True
    Private myDataTable As DataTable
    Private iCaracteres As Integer = 3
    ''' <summary>
    ''' Effective threshold checked alongside iCaracteres. Enter on a shorter text lowers it to the
    ''' current length, and losing focus or committing a list item sets it back to iCaracteres.
    ''' </summary>
    Private iCaracteresEnter As Integer = 3
    Private iAltoListBox As Integer = 100
    Private iAnchoListBox As Integer = 0
    Private iTipoCargadoDatos As TipoCargadoDatos
    ''' <summary>
    ''' True only while myListBox_Click writes the chosen text, so TextoCambiado neither re-filters
    ''' nor clears the id for that write.
    ''' </summary>
    Private bModificandoTexto As Boolean
    Private bCargadoUnaVez As Boolean
    ''' <summary>
    ''' The ancestor Form that hosts the list. TextoCambiado finds it, and uxtxtFiltro_LostFocus
    ''' uses it to translate the mouse position.
    ''' </summary>
    Private myControl As Control
    Private bAnchoCompletoListBox As Boolean = False
    Private iAltoTreeView As Integer = 100
    Private sNombreParametroFiltrado As String
    Private bEscrituraLibre As Boolean = False
    Private bMetodoBusquedaNuevo As Boolean
    ''' <summary>
    ''' Created in Cargar only in Buscador mode and Nothing otherwise; the list steps test for
    ''' Nothing before touching it.
    ''' </summary>
    Private WithEvents myListBox As ListBoxI
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroValor As String
    Private sMiembroMostrar As String
    Private sMiembroFiltrar As String
    Private bIgnorarAcentos As Boolean = False
    ''' <summary>
    ''' Designer parameters for ProcSelect. CargaDatos adds the filter parameter to a clone, so this
    ''' collection is not changed by searching.
    ''' </summary>
    Private myGestorParametrosSelect As New Recursos.Comun.Datos.MultiDataParametrosSelect
    ''' <summary>
    ''' Designer parameters for ProcSelectArbol, which CargaDatosArbol likewise clones before use.
    ''' </summary>
    Private myGestorParametrosSelectArbol As New Recursos.Comun.Datos.MultiDataParametrosSelect
    Private sNombreCampoMostrar As String
    Private bSeleccionarTodoEnFoco As Boolean = True
    Private bAnchoTexto As Boolean
    Private bHabilitado As Boolean = True
    ''' <summary>
    ''' Id read from the column named by sMiembroValorSecundario for the picked list row. It is
    ''' reset together with the main id when the text stops matching.
    ''' </summary>
    Private iIdSeleccionadoSecundario As Integer
    Private sMiembroValorSecundario As String
    Private bEstiloLink As Boolean = False
    Private bLanzarClickBotonF4 As Boolean
    ''' <summary>
    ''' Borderless popup that hosts myTree. It is configured once in the Load handler and hidden
    ''' whenever it is deactivated.
    ''' </summary>
    Private myTreeForm As New Form
    Private WithEvents myTree As New TreeView
    Private WithEvents myContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private WithEvents myMenuActualizar As ToolStripMenuItem
    Private _AnadirElementoSinAsignar As Boolean
    Private _PermiteSeleccionarRama As Boolean
    Private _ProcSelectArbol As String
    Private _MiembroValorArbol As String
    Private _MiembroValorPadreArbol As String
    Private _MiembroMostrarArbol As String
    Private _SeleccionarCampoSiguiente As Boolean
    Private _ParametrosCambiados As Boolean

    ''' <summary>
    ''' PermiteSeleccionarRama is set before InitializeComponent, so a value written by the designer
    ''' code still replaces this default.
    ''' </summary>
    Public Sub New()
        Me.PermiteSeleccionarRama = False
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Configures the popup once. It gets no border and manual positioning, so uxbtnBuscar_Click
    ''' can place it under the text box. The tree fills it, and a Deactivate handler hides it as
    ''' soon as the user clicks elsewhere. Errors are swallowed.
    ''' </summary>
    Private Sub LabelTreeView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            myTreeForm.FormBorderStyle = _
                Windows.Forms.FormBorderStyle.None
            myTreeForm.StartPosition = _
            FormStartPosition.Manual

            ' Add the TreeView to the Form
            myTreeForm.Controls.Add(myTree)
            myTree.Dock = DockStyle.Fill
            AddHandler myTreeForm.Deactivate, Sub() myTreeForm.Hide()
        Catch objException As Exception
        End Try
    End Sub

    <Browsable(False), Description("Obtiene el control TextBox asociado.")> _
    Public ReadOnly Property TextBox() As TextBoxI
        Get
            Return uxtxtFiltro
        End Get
    End Property

    <Browsable(False), Description("Obtiene el control asociado.")> _
   Public ReadOnly Property TreeView() As TreeView
        Get
            Return myTree
        End Get
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene o establece el valor seleccionado.")> _
    Public Shadows Property Valor() As Integer
        Get
            Return iIdSeleccionado
        End Get
        Set(ByVal value As Integer)
            ' Only a real change does anything, so assigning the current value raises no event and
            ' leaves the text alone.
            If iIdSeleccionado <> value Then
                iIdSeleccionado = value
                ' A non-zero id takes the search button out of the tab order. When
                ' SeleccionarCampoSiguiente is set and focus is inside this control, a simulated
                ' TAB then moves on to the next field.
                If iIdSeleccionado <> 0 Then
                    uxbtnBuscar.TabStop = False
                    If SeleccionarCampoSiguiente AndAlso Me.ContainsFocus Then
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    uxbtnBuscar.TabStop = True
                End If
                ' Selects the node whose Tag matches, then reuses the double-click handler with a
                ' Nothing sender. That copies the node's full path into the text box and re-reads
                ' the id from its Tag. If no node matches, the handler clears the text and sets
                ' iIdSeleccionado back to 0. On a branch node with PermiteSeleccionarRama False,
                ' it leaves both untouched.
                myTree.SelectedNode = BuscarNodo(iIdSeleccionado)
                myTree_NodeMouseDoubleClick(Nothing, Nothing)
                ' Raised here rather than in the handler, which skips its own event when the
                ' sender is Nothing. ColorTexto then refreshes the link look for the new id.
                RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
                ColorTexto()
            End If
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el control actuará en modo buscador.")> _
    Public Property Buscador() As Boolean
        Get
            Return bBuscador
        End Get
        Set(ByVal Value As Boolean)
            bBuscador = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Description("Obtiene o establece la visibilidad del botón buscar.")> _
    Public Property BotonBuscarVisible() As Boolean
        Get
            Return bBotonBuscarVisible
        End Get
        Set(ByVal Value As Boolean)
            bBotonBuscarVisible = Value
            ' Re-lays out the text box immediately, so it fills the space freed by the button or
            ' leaves room for it.
            AlternarVisiblilidadBotonBuscar()
        End Set
    End Property

    <Browsable(False), Description("Obtiene o establece el objeto DataTable que contendrá los datos de búsqueda cuando el control actúa en modo buscador.")> _
    Public Property DataTable() As DataTable
        Get
            Return myDataTable
        End Get
        Set(ByVal Value As DataTable)
            myDataTable = Nothing
            myDataTable = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el número de caracteres necesarios para mostrar la lista de coincidencias cuando el control actúa en modo buscador."), DefaultValue(3)> _
    Public Property Caracteres() As Integer
        Get
            Return iCaracteres
        End Get
        Set(ByVal Value As Integer)
            ' Setting the threshold also resets the Enter-lowered threshold, so both start equal.
            iCaracteres = Value
            iCaracteresEnter = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece la altura del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador."), DefaultValue(100)> _
    Public Property AltoListBox() As Integer
        Get
            Return iAltoListBox
        End Get
        Set(ByVal Value As Integer)
            iAltoListBox = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el ancho del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador, si es 0 se pondrá el ancho del control."), DefaultValue(0)> _
    Property AnchoListBox() As Integer
        Get
            Return iAnchoListBox
        End Get
        Set(ByVal Value As Integer)
            iAnchoListBox = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el tipo de cargado de datos que se realizará. TodoUnaVez sólo lanzará el evento DatosNecesitados una vez, SegunCaracteresEscritos lanzará el evento DatosNecesitados en función de los caracteres escritos (con esta opción se recomienda filtrar en base de datos).")> _
        Public Property CargadoDatos() As TipoCargadoDatos
        Get
            Return iTipoCargadoDatos
        End Get
        Set(ByVal Value As TipoCargadoDatos)
            iTipoCargadoDatos = Value
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene o establece el valor de la caja de texto.")> _
    Property TextoTextBox() As String
        Get
            Return uxtxtFiltro.Text
        End Get
        Set(ByVal Value As String)
            uxtxtFiltro.Text = Value
        End Set
    End Property

    Public Enum TipoCargadoDatos
        TodoUnaVez
        SegunCaracteresEscritos
    End Enum

    <Browsable(True), Description("Obtiene o establece el nombre del campo devuelto por la consulta que se utiliza para mostrar los datos en el control.")> _
    Public Property NombreCampoMostrar() As String
        Get
            Return sNombreCampoMostrar
        End Get
        Set(ByVal Value As String)
            sNombreCampoMostrar = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el ListBox ocupará todo el ancho del control.")> _
    Property AnchoCompletoListBox() As Boolean
        Get
            Return bAnchoCompletoListBox
        End Get
        Set(ByVal Value As Boolean)
            bAnchoCompletoListBox = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece el alto ocupará todo el control.")> _
      Property AltoTreeView() As Integer
        Get
            Return iAltoTreeView
        End Get
        Set(ByVal Value As Integer)
            iAltoTreeView = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el ListBox ocupará el ancho del texto más largo.")> _
    Property AnchoTexto() As Boolean
        Get
            Return bAnchoTexto
        End Get
        Set(ByVal Value As Boolean)
            bAnchoTexto = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si se permitirá escribir libremente en el control.")> _
      Property EscrituraLibre() As Boolean
        Get
            Return bEscrituraLibre
        End Get
        Set(ByVal Value As Boolean)
            bEscrituraLibre = Value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Enlaces() As Recursos.Comun.Datos.GestorEnlaces
        Get
            ' Recogemos los parametros especificados
            If sNombreCampo = String.Empty Then
                Throw New System.Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If
            If sNombreParametro = String.Empty Then
                Throw New System.Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim myGestorEnlaces As New Recursos.Comun.Datos.GestorEnlaces
            ' With AutoGuardar off, the returned collection is empty. Otherwise one link pairs the
            ' field with the parameter and carries the id, or DBNull when the id is 0, so the
            ' column is stored as null rather than 0.
            If AutoGuardar Then
                If CInt(Recursos.Comun.Datos.IsNullOrNothing(iIdSeleccionado, 0)) <> 0 Then
                    myGestorEnlaces.Add(sNombreCampo, sNombreParametro).Valor = iIdSeleccionado
                Else
                    myGestorEnlaces.Add(sNombreCampo, sNombreParametro).Valor = System.DBNull.Value
                End If
            End If

            Return myGestorEnlaces
        End Get
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si la búsqueda se realiza por palabras.")> _
      Public Property MetodoBusquedaNuevo() As Boolean
        Get
            Return bMetodoBusquedaNuevo
        End Get
        Set(ByVal Value As Boolean)
            bMetodoBusquedaNuevo = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el usuario podrá modificar los datos del control."), Category("Varios (TextBox)")> _
     Public Property Bloqueado() As Boolean
        Get
            Return uxtxtFiltro.Bloqueado
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.Bloqueado = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control."), Category("Varios (TextBox)")> _
    Public Property TipoDatosValidacion() As TextBoxI.TipoDatos
        Get
            Return uxtxtFiltro.TipoDatosValidacion
        End Get
        Set(ByVal Value As TextBoxI.TipoDatos)
            uxtxtFiltro.TipoDatosValidacion = Value
            ' Alignment and ForzarCero follow the data type. Entero and Real are right-aligned and
            ' forced to 0 when empty. Caracter, Dni and TarjetaResidencia are left-aligned and may
            ' stay empty. Any other type leaves both settings as they were.
            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    TextAlign = HorizontalAlignment.Left
                    ForzarCero = False

                Case TextBoxI.TipoDatos.Entero
                    TextAlign = HorizontalAlignment.Right
                    ForzarCero = True

                Case TextBoxI.TipoDatos.Real
                    TextAlign = HorizontalAlignment.Right
                    ForzarCero = True

                Case TextBoxI.TipoDatos.Dni
                    TextAlign = HorizontalAlignment.Left
                    ForzarCero = False

                Case TextBoxI.TipoDatos.TarjetaResidencia
                    TextAlign = HorizontalAlignment.Left
                    ForzarCero = False

            End Select
        End Set
    End Property

    <Browsable(True), DefaultValue(2), Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real."), Category("Varios (TextBox)")> _
    Property Decimales() As Integer
        Get
            Return uxtxtFiltro.Decimales
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.Decimales = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(-2147483647), Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real."), Category("Varios (TextBox)")> _
     Public Property ValorMinimo() As Integer
        Get
            Return uxtxtFiltro.ValorMinimo
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.ValorMinimo = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(2147483647), Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real."), Category("Varios (TextBox)")> _
     Public Property ValorMaximo() As Integer
        Get
            Return uxtxtFiltro.ValorMaximo
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.ValorMaximo = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), Category("Varios (TextBox)")> _
   Public Property ColorFoco() As Color
        Get
            Return uxtxtFiltro.ColorFoco
        End Get
        Set(ByVal Value As Color)
            uxtxtFiltro.ColorFoco = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), Category("Varios (TextBox)")> _
     Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxtxtFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.CambiarColorEnFoco = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero."), Category("Varios (TextBox)")> _
    Property ForzarCero() As Boolean
        Get
            Return uxtxtFiltro.ForzarCero
        End Get
        Set(ByVal Value As Boolean)
            ' Forzar el 0 en lo cuadros de texto solo independientes del campo que sea
            Select Case uxtxtFiltro.TipoDatosValidacion
                ' The incoming Value is not used; the text box's ForzarCero is derived from
                ' TipoDatosValidacion. For Caracter, a lone "0" in the control's Text is cleared.
                ' For Entero and Real, an empty Text becomes "0". Dni and TarjetaResidencia leave
                ' the Text alone.
                Case TextBoxI.TipoDatos.Caracter
                    uxtxtFiltro.ForzarCero = False
                    If Text = "0" Then
                        Text = ""
                    End If

                Case TextBoxI.TipoDatos.Entero
                    uxtxtFiltro.ForzarCero = True
                    If Text.Length = 0 Then
                        Text = "0"
                    End If

                Case TextBoxI.TipoDatos.Real
                    uxtxtFiltro.ForzarCero = True
                    If Text.Length = 0 Then
                        Text = "0"
                    End If

                Case TextBoxI.TipoDatos.Dni
                    uxtxtFiltro.ForzarCero = False

                Case TextBoxI.TipoDatos.TarjetaResidencia
                    uxtxtFiltro.ForzarCero = False
            End Select
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece cómo se alinea el texto en un control System.Windows.Forms.TextBox."), Category("Varios (TextBox)")> _
   Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return uxtxtFiltro.TextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            uxtxtFiltro.TextAlign = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece si el control System.Windows.Forms.TextBox modifica la condición de mayúscula o minúscula de los caracteres a medida que se escriben."), Category("Varios (TextBox)")> _
    Public Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
            Return uxtxtFiltro.CharacterCasing
        End Get
        Set(ByVal Value As System.Windows.Forms.CharacterCasing)
            uxtxtFiltro.CharacterCasing = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(32767), Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto."), Category("Varios (TextBox)")> _
    Public Property MaxLength() As Integer
        Get
            Return uxtxtFiltro.MaxLength
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.MaxLength = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el cuadro de texto admite la tecla 'ENTRAR' como salto de línea."), Category("Varios (TextBox)")> _
      Public Property AcceptsReturn() As Boolean
        Get
            Return uxtxtFiltro.AcceptsReturn
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.AcceptsReturn = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco."), Category("Varios (TextBox)")> _
    Property SeleccionarTodoEnFoco() As Boolean
        Get
            ' Reading also pushes the stored flag into the text box, so the two stay in step even
            ' if the text box's own setting was changed directly.
            uxtxtFiltro.SeleccionarTodoEnFoco = bSeleccionarTodoEnFoco
            Return bSeleccionarTodoEnFoco
        End Get
        Set(ByVal Value As Boolean)
            bSeleccionarTodoEnFoco = Value
            uxtxtFiltro.SeleccionarTodoEnFoco = Value
        End Set
    End Property

    <Category("Varios (acceso a datos)"), Browsable(True), DefaultValue(False), Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el control.")> _
     Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return Me._AnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            Me._AnadirElementoSinAsignar = value
        End Set
    End Property
      <Browsable(True), Description("Obtiene o establece si se permite selección de ramas.")> _
    Public Property PermiteSeleccionarRama() As Boolean
        Get
            Return Me._PermiteSeleccionarRama
        End Get
        Set(value As Boolean)
            Me._PermiteSeleccionarRama = value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos."), Category("Varios (acceso a datos)")> _
    Public Property ProcSelectArbol() As String
        Get
            Return Me._ProcSelectArbol
        End Get
        Set(ByVal value As String)
            Me._ProcSelectArbol = value
        End Set
    End Property


    <Browsable(True), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el primer campo de la consulta por defecto."), Category("Varios (acceso a datos)")> _
    Public Property MiembroValorArbol() As String
        Get
            Return Me._MiembroValorArbol
        End Get
        Set(ByVal value As String)
            Me._MiembroValorArbol = value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el control."), Category("Varios (acceso a datos)")> _
      Public Property MiembroValorPadreArbol() As String
        Get
            Return Me._MiembroValorPadreArbol
        End Get
        Set(ByVal value As String)
            Me._MiembroValorPadreArbol = value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el segundo campo de la consulta por defecto."), Category("Varios (acceso a datos)")> _
      Public Property MiembroMostrarArbol() As String
        Get
            Return Me._MiembroMostrarArbol
        End Get
        Set(ByVal value As String)
            Me._MiembroMostrarArbol = value
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), Description("Colección de parámetros del procedimiento Select."), Category("Varios (acceso a datos)")> _
    Public Property ParametrosSelectArbol() As Recursos.Comun.Datos.MultiDataParametrosSelect
        Get
            Return Me.myGestorParametrosSelectArbol
        End Get
        Set(ByVal value As Recursos.Comun.Datos.MultiDataParametrosSelect)
            Me.myGestorParametrosSelectArbol = value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el control cargará los datos automáticamente."), Category("Varios (acceso a datos)")> _
          Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal Value As Boolean)
            bAutoCargarDatos = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos."), Category("Varios (acceso a datos)")> _
     Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal Value As String)
            sProcSelect = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el primer campo de la consulta por defecto."), Category("Varios (acceso a datos)")> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal Value As String)
            sMiembroValor = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el segundo campo de la consulta por defecto."), Category("Varios (acceso a datos)")> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal Value As String)
            sMiembroMostrar = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre del campo que se usa para filtrar internamente cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar."), Category("Varios (acceso a datos)")> _
    Public Property MiembroFiltrar() As String
        Get
            Return sMiembroFiltrar
        End Get
        Set(ByVal Value As String)
            sMiembroFiltrar = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece si se ignoran los acentos al filtrar. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar."), Category("Varios (acceso a datos)")> _
    Public Property IgnorarAcentos() As Boolean
        Get
            Return bIgnorarAcentos
        End Get
        Set(ByVal Value As Boolean)
            bIgnorarAcentos = Value
        End Set
    End Property

    <Browsable(True), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), Description("Colección de parámetros del procedimiento Select."), Category("Varios (acceso a datos)")> _
    Public Property ParametrosSelect() As Recursos.Comun.Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal Value As Recursos.Comun.Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el nombre de parámetro que se utilizará para filtrar los datos cuando el control actúa en modo buscador y que se enviará al procedimiento Select."), Category("Varios (acceso a datos)")> _
    Public Property NombreParametroFiltrado() As String
        Get
            Return sNombreParametroFiltrado
        End Get
        Set(ByVal Value As String)
            sNombreParametroFiltrado = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Description("Obtiene o establece si el control está habilitado.")> _
   Public Property Habilitado() As Boolean
        Get
            Return bHabilitado
        End Get
        Set(ByVal Value As Boolean)
            ' Disabling disables the button and locks the text box through its Bloqueado flag, so
            ' this property and Bloqueado write the same text box setting.
            bHabilitado = Value
            uxbtnBuscar.Enabled = Value
            uxtxtFiltro.Bloqueado = Not Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si se activara la visualización estilo link.")> _
    Public Property EstiloLink() As Boolean
        Get
            Return bEstiloLink
        End Get
        Set(ByVal Value As Boolean)
            bEstiloLink = Value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si al seleccionar se pasa al siguiente campo.")> _
    Public Property SeleccionarCampoSiguiente() As Boolean
        Get
            Return Me._SeleccionarCampoSiguiente
        End Get
        Set(ByVal value As Boolean)
            Me._SeleccionarCampoSiguiente = value
        End Set
    End Property


    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si al pulsar el botón F4 se lanzará el click del botón de buscar.")> _
    Public Property LanzarClickBotonF4() As Boolean
        Get
            Return bLanzarClickBotonF4
        End Get
        Set(ByVal Value As Boolean)
            bLanzarClickBotonF4 = Value
        End Set
    End Property

    <Browsable(False), DefaultValue(False), Description("Obtiene o establece si se ha cambiado algún parametros.")> _
    Public Property ParametrosCambiados() As Boolean
        Get
            Return Me._ParametrosCambiados
        End Get
        Set(ByVal value As Boolean)
            Me._ParametrosCambiados = value
        End Set
    End Property
    ''' <summary>
    ''' Runs the base class's load step. It picks the button image by the button's Tag from the
    ''' global resource manager, creates the suggestion list only in Buscador mode and lays out the
    ''' button. The tree and the Actualizar menu are built only outside design time. Changing
    ''' Buscador after this runs neither creates nor removes the list.
    ''' </summary>
    Protected Overrides Sub Cargar()

        ' Lookup the image using the Tag-Property
        uxbtnBuscar.Image = CType(GLOBAL_ResourceManager.GetObject(CStr(uxbtnBuscar.Tag)), Image)

        ' Without a list the text box is locked, so in tree-only mode the value can be chosen only
        ' through the popup.
        If bBuscador Then
            myListBox = New ListBoxI
            uxtxtFiltro.Bloqueado = False
        Else
            myListBox = Nothing
            uxtxtFiltro.Bloqueado = True
        End If

        ' When GLOBAL_IdAplicacion is 2, F4 opens the tree popup and the list width follows the
        ' longest item, whatever the designer set.
        If GLOBAL_IdAplicacion = 2 Then
            bLanzarClickBotonF4 = True
            bAnchoTexto = True
        End If

        AlternarVisiblilidadBotonBuscar()

        If Not GLOBAL_TiempoDiseno Then

            ' Si es arbol
            Call CargaDatosArbol()

            ' Generamos el menú contextual
            Me.myContextMenuStrip = New Windows.Forms.ContextMenuStrip()
            ' The single menu item reloads the tree on demand;
            ' ControlarVisibilidadContextMenuStrip governs its visibility separately.
            Me.myMenuActualizar = New ToolStripMenuItem
            Me.myMenuActualizar.Text = "Actualizar"

            ' Establecemos los valores al menú contextual
            Me.myContextMenuStrip.Items.Add(Me.myMenuActualizar)
            Me.ContextMenuStrip = Me.myContextMenuStrip

        End If

    End Sub

    Private Sub uxtxtFiltro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.Click
        RaiseEvent ClickTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.GotFocus
        RaiseEvent GotFocusTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxtxtFiltro.MouseClick
        If Not bEstiloLink Then
            Exit Sub
        End If

        ' In link style, a click counts only when it falls within the drawn text and the whole
        ' text fits inside the box, measured with the text box's own font.
        Using g As Graphics = uxtxtFiltro.CreateGraphics()
            Dim ancho As Single = g.MeasureString(uxtxtFiltro.Text, uxtxtFiltro.Font).Width
            If e.Location.X < ancho Then
                If ancho < uxtxtFiltro.Width Then
                    Link(sender, e)
                End If
            End If
        End Using
    End Sub

    Private Sub uxtxtFiltro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.DoubleClick
        If Not bEstiloLink Then
            Exit Sub
        End If

        Link(sender, e)
    End Sub

    Private Sub uxtxtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyDown
        ' Down and Up move the list selection one step within its bounds. The key is suppressed
        ' only when the selection moves, so at either end the caret behaves as usual.
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            If myListBox IsNot Nothing AndAlso myListBox.Visible Then
                If myListBox.Items.Count - 1 > myListBox.SelectedIndex Then
                    myListBox.SelectedIndex = myListBox.SelectedIndex + 1
                    e.SuppressKeyPress = True
                End If
            End If
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            If myListBox IsNot Nothing AndAlso myListBox.Visible Then
                If myListBox.SelectedIndex > 0 Then
                    myListBox.SelectedIndex = myListBox.SelectedIndex - 1
                    e.SuppressKeyPress = True
                End If
            End If
        End If
        ' Enter commits the highlighted list item. Tab commits whenever the list exists, even if
        ' hidden; with no selection, myListBox_Click just hides the list and refocuses the text
        ' box.
        If (e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso myListBox IsNot Nothing AndAlso myListBox.Visible AndAlso myListBox.SelectedIndex <> -1) _
        OrElse (e.KeyCode = System.Windows.Forms.Keys.Tab AndAlso myListBox IsNot Nothing) Then
            e.SuppressKeyPress = True
            myListBox_Click(Me, System.EventArgs.Empty)
        End If
        ' Enter on text shorter than Caracteres lowers the threshold to the current length and
        ' re-runs the text-change logic, so the search starts early. Example: with Caracteres 3
        ' and text "ab", Enter sets iCaracteresEnter to 2. In SegunCaracteresEscritos mode the
        ' length then equals iCaracteresEnter with no table cached, so a load is requested with
        ' "ab".
        If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso uxtxtFiltro.Text.Length < iCaracteres AndAlso uxtxtFiltro.Text.Length > 0 Then
            e.SuppressKeyPress = True
            iCaracteresEnter = uxtxtFiltro.Text.Length
            uxtxtFiltro_TextChanged(Me, System.EventArgs.Empty)
        End If
        ' F4 opens the tree popup only when LanzarClickBotonF4 is set, but TeclaBuscarPulsada is
        ' raised either way.
        If e.KeyCode = Keys.F4 Then
            If bLanzarClickBotonF4 Then
                Me.PantallaBusqueda()
            End If
            RaiseEvent TeclaBuscarPulsada(sender, e)
        End If
        ' Forwarded for every key after the control's own handling, so handlers see
        ' SuppressKeyPress already set where the control consumed the key.
        RaiseEvent KeyDownTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.LostFocus
        If myListBox IsNot Nothing Then
            If myControl IsNot Nothing Then
                ' Keeps the list open when the mouse is over it, comparing the cursor in the host
                ' form's client coordinates with the list bounds. This lets the list's own Click
                ' arrive after the text box loses focus.
                If Not (myListBox.Bounds.Contains(myControl.PointToClient(Control.MousePosition))) Then
                    myListBox.Visible = False
                End If
            End If

            ' Without free writing, text that never became a selection is discarded when focus
            ' leaves with the list closed.
            If Me.Valor = 0 AndAlso Not myListBox.Visible AndAlso Not bEscrituraLibre Then uxtxtFiltro.Text = String.Empty
        End If

        ' Restores the normal threshold, undoing any value lowered by Enter.
        iCaracteresEnter = iCaracteres

        RaiseEvent LostFocusTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.TextChanged
        TextoCambiado(sender, e)
    End Sub

    ''' <summary>
    ''' Runs for typed and programmatic changes alike, and again from KeyDown on Enter. First it
    ''' raises TextChangedTextBox and drops a stale cache. It stops early for list writes or outside
    ''' search mode. Otherwise it requests rows, filters a copy into the list, then sizes and places
    ''' the list on the host form. It hides the list when the text is too short or the result is
    ''' empty. Last, it clears the id if the text no longer equals any row's display text.
    ''' </summary>
    Public Sub TextoCambiado(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent TextChangedTextBox(sender, e)

        ' In SegunCaracteresEscritos mode, going below either threshold discards the cached rows,
        ' so they are fetched again with the new prefix. Example with Caracteres 3: "abc" loads
        ' and "abcd" filters that same table locally. Backspacing to "ab" clears the table, and
        ' retyping "abx" loads again.
        If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos AndAlso _
        (uxtxtFiltro.Text.Length < iCaracteres Or uxtxtFiltro.Text.Length < iCaracteresEnter) Then
            myDataTable = Nothing
        End If
        ' These early exits also skip the stale-id check at the end. Outside search mode, or
        ' during a list commit, the id is therefore kept whatever the text.
        If bModificandoTexto Then Exit Sub
        If Not bBuscador Then Exit Sub

        If uxtxtFiltro.Text.Length >= iCaracteresEnter OrElse uxtxtFiltro.Text.Length >= iCaracteres Then
            ' Loading and showing the list happen only while the text box has focus. Text set from
            ' code with focus elsewhere only reaches the hide and stale-id steps below.
            If uxtxtFiltro.Focused Then
                ' Lanzamos el evento que indica que el listbox está desplegado
                RaiseEvent ListBoxDesplegado(Me, System.EventArgs.Empty)

                ' Tratamos la forma de lanzar el evento de datos necesitados
                Select Case iTipoCargadoDatos
                    Case TipoCargadoDatos.TodoUnaVez
                        ' Rows are requested once; if the handler assigns no table, later
                        ' keystrokes will not ask again.
                        If Not bCargadoUnaVez Then
                            If bAutoCargarDatos Then
                                CargaDatos()
                            Else
                                RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
                            End If
                            bCargadoUnaVez = True
                        End If

                    Case TipoCargadoDatos.SegunCaracteresEscritos
                        ' Loads only when the length equals a threshold exactly and no table is
                        ' cached. Longer texts reuse the table fetched at the threshold.
                        If uxtxtFiltro.Text.Length = iCaracteresEnter OrElse _
                        uxtxtFiltro.Text.Length = iCaracteres Then

                            If myDataTable Is Nothing Then
                                If bAutoCargarDatos Then
                                    CargaDatos()
                                Else
                                    RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
                                End If
                            End If
                        End If
                End Select

                ' Seguimos con la carga de datos
                If myDataTable IsNot Nothing AndAlso myDataTable.Columns.Count > 0 AndAlso myListBox IsNot Nothing Then

                    ' Builds a helper column holding the filter column's text passed through
                    ' QuitarTildes, refreshed for every row on each change. The filter column is
                    ' MiembroFiltrar, else MiembroMostrar, else the table's second column.
                    If bIgnorarAcentos Then
                        ' Comprobamos que existe la columna donde se filtrará
                        If Not myDataTable.Columns.Contains("ColumnaFiltrarIgnorarAcentos") Then
                            myDataTable.Columns.Add("ColumnaFiltrarIgnorarAcentos")
                        End If

                        ' Ponemos los valores obviando los acentos
                        For Each objRow As DataRow In myDataTable.Rows
                            objRow("ColumnaFiltrarIgnorarAcentos") = QuitarTildes(Recursos.Comun.Datos.IsNullOrNothing(objRow(IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar)), ""))
                        Next
                    End If


                    ' "*" and "%" are wildcards in DataView.RowFilter LIKE. Replacing them with
                    ' spaces, and bracketing "[" and "]", makes the user's text match literally.
                    Dim cadena As String = System.Text.RegularExpressions.Regex.Replace(Replace(Replace(uxtxtFiltro.Text, "*", " "), "%", " "), "[\[\]]", "[$0]")

                    ' Classic mode removes quotes and requires the whole text as one substring, so
                    ' "ana pe" matches only rows containing exactly "ana pe".
                    If Not bMetodoBusquedaNuevo Then
                        ' Establecemos el filtro
                        cadena = Replace(cadena, "'", String.Empty)
                        If Not bIgnorarAcentos Then
                            myDataTable.DefaultView.RowFilter = IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar) & " LIKE '%" & cadena & "%'"
                        Else
                            myDataTable.DefaultView.RowFilter = "ColumnaFiltrarIgnorarAcentos LIKE '%" & QuitarTildes(cadena) & "%'"
                        End If
                    Else
                        ' Word mode turns quotes into spaces and splits on spaces. Each non-empty
                        ' word adds a LIKE clause joined by AND, so word order does not matter:
                        ' "pe ana" gives Col LIKE '%pe%' AND Col LIKE '%ana%'. The trailing " AND
                        ' " of five characters is cut off. If no words remain, the filter is empty
                        ' and every row passes.
                        Dim sql As String = String.Empty
                        cadena = Replace(cadena, "'", " ")
                        Dim sCampOrig As String
                        If Not bIgnorarAcentos Then
                            sCampOrig = IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar) & " LIKE '%"
                        Else
                            sCampOrig = "ColumnaFiltrarIgnorarAcentos LIKE '%"
                        End If
                        Dim sCadenas() As String = Split(cadena, " ")
                        For i As Integer = 0 To sCadenas.Length - 1
                            Dim scad As String = sCadenas(i)
                            scad = IIf(bIgnorarAcentos, QuitarTildes(scad.Trim), scad.Trim)
                            If scad <> String.Empty Then
                                sql = sql & sCampOrig & scad & "%' AND "
                            End If
                        Next
                        If sql <> String.Empty Then
                            sql = Microsoft.VisualBasic.Left(sql, sql.Length - 5)
                        End If
                        myDataTable.DefaultView.RowFilter = sql
                    End If

                    ' Establecemos el DataTable al control
                    myListBox.DataSource = Nothing
                    myListBox.DataSource = myDataTable.DefaultView.ToTable()
                    ' Comprobamos que los miembros contengan valores
                    myListBox.DisplayMember = IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar)
                    myListBox.ValueMember = IIf(String.IsNullOrEmpty(sMiembroValor), myDataTable.Columns(0).ColumnName, sMiembroValor)
                End If

                ' Widest display text in pixels, measured only when AnchoTexto is set and
                ' MiembroMostrar is given explicitly. Otherwise it stays 0, and the width rules
                ' below use their defaults.
                Dim iAncho As Single
                If bAnchoTexto AndAlso myListBox.DataSource IsNot Nothing AndAlso Not Recursos.Comun.Datos.IsNullOrNothing(MiembroMostrar) Then
                    Using g As Graphics = Me.CreateGraphics()
                        For i As Integer = 0 To CType(myListBox.DataSource, DataTable).Rows.Count - 1
                            Dim s As SizeF = g.MeasureString(Recursos.Comun.Datos.CogeTextoSinNulos(CType(myListBox.DataSource, DataTable).Rows(i).Item(MiembroMostrar)), Me.Font)
                            If iAncho < s.Width Then
                                iAncho = s.Width
                            End If
                        Next
                    End Using
                End If

                ' An already open list is only resized. diff is the part of this control's width
                ' not used by the text box or a visible button. Example: control 300 wide, text
                ' box 200 wide at Left 80, button 20; diff is 80 and the default width is 300 - 80
                ' - 80 = 140. A wider AnchoListBox wins over the text width. Otherwise the text
                ' width is used, capped at the parent's width right of the list minus 17.
                If myListBox IsNot Nothing AndAlso myListBox.Visible Then
                    If Not bAnchoCompletoListBox Then
                        Dim diff As Integer = Me.Width - uxtxtFiltro.Width - CInt(IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0))
                        If iAnchoListBox = 0 And iAncho < Me.Width - uxtxtFiltro.Left - diff Then
                            myListBox.Width = Me.Width - uxtxtFiltro.Left - diff
                        Else
                            Dim w As Single
                            If myListBox.Parent IsNot Nothing Then
                                w = myListBox.Parent.Width - myListBox.Left - 17
                            End If
                            If iAncho < iAnchoListBox Then
                                myListBox.Width = iAnchoListBox
                            Else
                                If w < iAncho Then
                                    myListBox.Width = w
                                Else
                                    myListBox.Width = iAncho
                                End If
                            End If
                        End If
                    End If

                End If

                ' A closed list is moved onto the nearest ancestor Form. The Left and Top of each
                ' container crossed are summed, so the list is positioned in form coordinates and
                ' can overlap other controls. This requires the control to sit inside a Form.
                If myListBox IsNot Nothing AndAlso Not myListBox.Visible Then
                    myListBox.SuspendLayout()
                    Dim iLeft, iTop As Integer
                    myControl = Me.Parent
                    Dim bEncontrado As Boolean
                    Do Until bEncontrado
                        Dim objFormulario As Form = TryCast(myControl, Form)

                        If objFormulario Is Nothing Then
                            iLeft += myControl.Left
                            iTop += myControl.Top

                            myControl = myControl.Parent
                            bEncontrado = False
                        Else
                            bEncontrado = True
                        End If
                    Loop
                    myControl.Controls.Add(myListBox)

                    If Not bAnchoCompletoListBox Then

                        Dim diff As Integer = Me.Width - uxtxtFiltro.Width - CInt(IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0))
                        ' Same width rules as for an open list; the left edge lines up with the
                        ' text box by adding diff to its position.
                        myListBox.Left = iLeft + diff + Me.Left + uxtxtFiltro.Left
                        If iAnchoListBox = 0 And iAncho < Me.Width - uxtxtFiltro.Left - diff Then
                            myListBox.Width = Me.Width - uxtxtFiltro.Left - diff
                        Else
                            Dim w As Single
                            If myListBox.Parent IsNot Nothing Then
                                w = myListBox.Parent.Width - myListBox.Left - 17
                            End If
                            If iAncho < iAnchoListBox Then
                                myListBox.Width = iAnchoListBox
                            Else
                                If w < iAncho Then
                                    myListBox.Width = w
                                Else
                                    myListBox.Width = iAncho
                                End If
                            End If
                        End If
                    Else
                        ' Full-width mode starts at the text box and spans the rest of the
                        ' control, unless AnchoListBox is set.
                        myListBox.Left = iLeft + Me.Left + uxtxtFiltro.Left
                        If iAnchoListBox = 0 Then
                            myListBox.Width = Me.Width - uxtxtFiltro.Left
                        Else
                            myListBox.Width = iAnchoListBox
                        End If
                    End If
                    ' Opens upward when dropping down would reach within 30 pixels of the form's
                    ' bottom and there is room above. Example: control top 400 in form
                    ' coordinates, height 25, list 100, form 500 high. Then 400 + 25 + 100 + 30 =
                    ' 555 exceeds 500 and 400 - 100 = 300 is positive, so the list's top becomes
                    ' 300.
                    If iTop + Me.Top + Me.Height + myListBox.Height + 30 > myControl.Height And iTop + Me.Top - myListBox.Height > 0 Then
                        myListBox.Top = iTop + Me.Top - myListBox.Height
                    Else
                        myListBox.Top = iTop + Me.Top + Me.Height
                    End If

                    myListBox.Height = iAltoListBox
                    ' Shown only when the filtered copy has rows; an empty result leaves it
                    ' hidden.
                    If myListBox.DataSource IsNot Nothing AndAlso CType(myListBox.DataSource, DataTable).Rows.Count > 0 Then
                        myListBox.Visible = True
                    End If

                    ' Brought to the front so it draws over the form's other controls.
                    myListBox.BringToFront()
                    myListBox.ResumeLayout()
                End If
            End If
        End If
        If myListBox IsNot Nothing Then
            ' Hides the list when the text falls below the effective threshold or the filter
            ' leaves no items.
            If uxtxtFiltro.Text.Length < iCaracteresEnter OrElse myListBox.Items.Count = 0 Then
                myListBox.Visible = False
            End If
        End If

        ' The id survives only while the text equals the display text of some non-deleted row of
        ' the full table, not just the filtered copy. Otherwise a non-zero id is reset to 0 with
        ' the secondary id, the button rejoins the tab order and the change is raised. With no
        ' table cached, any edit clears it.
        Dim encontrado As Boolean
        If myDataTable IsNot Nothing Then
            For Each objRow As DataRow In myDataTable.Rows
                If objRow.RowState <> DataRowState.Deleted Then
                    ' Controlamos que se ha modificado el texto y que se muestra un nombre de campo de los datos
                    If uxtxtFiltro.Text = Recursos.Comun.Datos.CogeTextoSinNulos(objRow(IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar))) Then
                        encontrado = True
                        Exit For
                    End If
                End If
            Next
        End If
        If Not encontrado AndAlso iIdSeleccionado <> 0 Then
            iIdSeleccionado = 0
            iIdSeleccionadoSecundario = 0
            uxbtnBuscar.TabStop = True
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
            ColorTexto()
        End If

    End Sub

    Private Sub uxtxtFiltro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxtxtFiltro.KeyPress
        RaiseEvent KeyPressTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyUp
        RaiseEvent KeyUpTextBox(sender, e)
    End Sub

    ''' <summary>
    ''' Commits the highlighted row. The id comes from SelectedValue, the optional secondary id from
    ''' the same row index of the bound copy, and the text is written under the bModificandoTexto
    ''' guard. Then the change is raised, the list hidden and focus returned to the text box; the
    ''' last two happen even with no selection.
    ''' </summary>
    Private Sub myListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myListBox.Click
        If myListBox.SelectedIndex <> -1 Then
            ' SelectedValue must convert to Integer; a null or non-numeric value column throws
            ' here.
            iIdSeleccionado = CInt(myListBox.SelectedValue)
            If sMiembroValorSecundario <> String.Empty AndAlso myListBox.DataSource IsNot Nothing Then iIdSeleccionadoSecundario = CInt(Recursos.Comun.Datos.IsNullOrNothing(CType(myListBox.DataSource, System.Data.DataTable).Rows(myListBox.SelectedIndex).Item(sMiembroValorSecundario), 0))
            bModificandoTexto = True
            uxtxtFiltro.Text = myListBox.Text
            bModificandoTexto = False
            iCaracteresEnter = iCaracteres
            If iIdSeleccionado <> 0 Then
                uxbtnBuscar.TabStop = False
                ' Unlike the Valor setter, this sends TAB without checking where the focus is.
                If SeleccionarCampoSiguiente Then
                    SendKeys.Send("{TAB}")
                End If
            End If
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
            ColorTexto()
        End If
        myListBox.Visible = False
        uxtxtFiltro.Focus()
    End Sub

    Private Sub myListBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles myListBox.KeyPress
        ' Enter and Tab typed inside the list commit just as a click does.
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Tab) Then
            myListBox_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub AlternarVisiblilidadBotonBuscar()
        ' The text box takes the panel width minus the button when the button is shown, and the
        ' whole panel otherwise.
        uxbtnBuscar.Visible = bBotonBuscarVisible

        If bBotonBuscarVisible Then
            uxtxtFiltro.Width = uxpnlControles.Width - uxbtnBuscar.Width
        Else
            uxtxtFiltro.Width = uxpnlControles.Width
        End If
    End Sub

    ''' <summary>
    ''' Overrides the base focus-loss hook for the Web label style at run time. When the control is
    ''' left empty, the label is shown over it with the modification background color and the
    ''' tooltip is hidden. Empty means blank text with EscrituraLibre; otherwise it means
    ''' ValorInterno is null, empty or "0". Errors are swallowed.
    ''' </summary>
    Protected Overrides Sub DetectarLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If Not GLOBAL_TiempoDiseno AndAlso iEstiloControlEtiqueta = EstiloControlEtiqueta.Web AndAlso Not uxlblEtiqueta.Visible Then
                Dim Modificado As Boolean
                If bEscrituraLibre Then
                    ' Si está vacío...
                    If TextoTextBox = String.Empty Then
                        Modificado = True
                    End If
                Else
                    Dim sActualizacion As String = Recursos.Comun.Datos.IsNullOrNothing(ValorInterno, String.Empty)

                    ' Si está vacío...
                    If sActualizacion = String.Empty OrElse sActualizacion = "0" Then
                        Modificado = True
                    End If
                End If

                If Modificado Then
                    uxlblEtiqueta.BackColor = CogerColorDeFondoControlModificacion()
                    uxlblEtiqueta.Visible = True
                    uxlblEtiqueta.BringToFront()
                    OcultarToolTip()
                End If
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the search rows from ProcSelect into myDataTable with a wait cursor. TextoCambiado
    ''' calls it when AutoCargarDatos is set.
    ''' </summary>
    Public Overridable Sub CargaDatos()
        Try

            Me.Cursor = Cursors.WaitCursor

            ' Rellenamos los parámetros necesarios para el procedimiento seleccionado
            Dim myParametros = New Recursos.Comun.Datos.GestorParametros
            ' The clone keeps the designer parameters intact. The filter parameter is added to the
            ' copy only in SegunCaracteresEscritos mode and carries the full current text.
            myParametros = myGestorParametrosSelect.Parametros.Clonar

            ' Si estamos en un control con datos simulados y tiene un nombre de parámetro válido, lo añadimos
            If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos Then
                myParametros.Add(sNombreParametroFiltrado, uxtxtFiltro.Text)
            End If

            ' Needs both a global connection and a procedure name. Otherwise the thrown message is
            ' logged by the catch, and myDataTable keeps its previous content.
            If Not GLOBAL_Conexion Is Nothing AndAlso Not [String].IsNullOrEmpty(sProcSelect) Then
                myDataTable = Recursos.Comun.Datos.Select(sProcSelect, myParametros)
            Else
                Throw New System.Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If

            Me.Cursor = Cursors.Default

        Catch objException As Exception
            Recursos.Comun.ControlErrores.LogModulo(objException, Me)
        Finally
            ' Restores the cursor whether or not the load failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing row clears the control. Otherwise the display text comes from NombreCampoMostrar
    ''' and the id from NombreCampo, with 0 for null. The text is set first, so the Valor setter may
    ''' then replace it with the matching tree node's path.
    ''' </summary>
    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        If dataRow Is Nothing Then
            BorrarValor()
            Exit Sub
        End If

        TextBox.Text = Recursos.Comun.Datos.CogeTextoSinNulos(dataRow(sNombreCampoMostrar))
        Valor = Recursos.Comun.Datos.IsNullOrNothing(dataRow(sNombreCampo), 0)
    End Sub

    Public Overrides Sub BorrarValor()
        If Not IgnorarBorrarValor Then
            TextBox.Text = String.Empty
            ' Nothing converts to 0 for an Integer property, so this deselects through the Valor
            ' setter; only a previously non-zero id raises IdSeleccionadoCambiado.
            Valor = Nothing
        End If
    End Sub

    Protected Sub RaiseDatosNecesitados()
        ' Lets subclasses request data; both sender and arguments are Nothing.
        RaiseEvent DatosNecesitados(Nothing, Nothing)
    End Sub

    Protected Sub ClickBotonExterno(ByVal sender As Object, ByVal e As EventArgs)
        ' Lets subclasses raise ClickBoton from their own controls.
        RaiseEvent ClickBoton(sender, e)
    End Sub

    Protected Sub ColorTexto()
        ' Only link style is affected: a positive id shows blue underlined text and anything else
        ' shows black regular text. A new Font is created only when the style differs.
        If bEstiloLink Then
            If Valor > 0 Then
                If uxtxtFiltro.Font.Style <> FontStyle.Underline Then uxtxtFiltro.Font = New Font(uxtxtFiltro.Font.FontFamily, uxtxtFiltro.Font.Size, FontStyle.Underline)
                uxtxtFiltro.ForeColor = Color.Blue
            Else
                If uxtxtFiltro.Font.Style <> FontStyle.Regular Then uxtxtFiltro.Font = New Font(uxtxtFiltro.Font.FontFamily, uxtxtFiltro.Font.Size, FontStyle.Regular)
                uxtxtFiltro.ForeColor = Color.Black
            End If
        End If
    End Sub

    Private Sub uxtxtFiltro_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.MouseLeave
        If bEstiloLink Then Me.Cursor = Cursors.Default
    End Sub

    Private Sub uxtxtFiltro_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxtxtFiltro.MouseMove
        ' Shows the hand cursor only over the drawn text, when the id is non-zero, the font is
        ' underlined and the text fits. Any other position inside the box gets the I-beam.
        If bEstiloLink Then
            Using g As Graphics = uxtxtFiltro.CreateGraphics()
                Dim ancho As Single = g.MeasureString(uxtxtFiltro.Text, uxtxtFiltro.Font).Width
                If e.Location.X < ancho AndAlso Me.Valor <> Nothing AndAlso uxtxtFiltro.Font.Underline Then
                    If ancho < uxtxtFiltro.Width Then
                        Me.Cursor = Cursors.Hand
                        Exit Sub
                    End If
                End If
            End Using
            Me.Cursor = Cursors.IBeam
        End If
    End Sub

    Private Sub Link(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub EsconderEtiqueta()
        ' Hides the label only for the Web label style; other styles are left unchanged.
        If EstiloEtiqueta = EstiloControlEtiqueta.Web Then
            uxlblEtiqueta.Visible = False
        End If
    End Sub

    Public Overridable Sub PantallaBusqueda()
        ' Overridable entry point for the search screen. By default it opens the tree popup as a
        ' button click would, raising ClickBoton with a Nothing sender.
        uxbtnBuscar_Click(Nothing, Nothing)
    End Sub

    Private Function QuitarTildes(ByVal cadena As String) As String
        ' Encodes the text with the ISO-8859-8 code page and reads the bytes back as UTF-8. The
        ' helper column and the typed words both pass through it, so they are compared in the same
        ' form. Any exception gives an empty string.
        Try
            Return System.Text.Encoding.UTF8.GetString(System.Text.Encoding.GetEncoding("ISO-8859-8").GetBytes(cadena))
        Catch objException As Exception
            Return String.Empty
        End Try
    End Function

#Region " Arbol "

    ' * Procedimiento que carga/recarga los datos para el arbol
    Public Overridable Sub CargaDatosArbol()
        ' Rebuilds the tree from scratch. It adds an optional "Sin Asignar" root whose Tag is
        ' DBNull, then the hierarchy under parent 0 from ProcSelectArbol with cloned parameters. A
        ' failure is logged and leaves whatever nodes were already added.
        Try
            myTree.Nodes.Clear()
            If AnadirElementoSinAsignar Then
                myTree.Nodes.Add("Sin Asignar")
                myTree.Nodes(0).Tag = DBNull.Value
            End If
            myTree.Nodes.AddRange(CargaArbol(0, Recursos.Comun.Datos.Select(ProcSelectArbol, Me.ParametrosSelectArbol.Parametros.Clonar)))
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Commits the selected node on double-click; the Valor setter also calls it with Nothing
    ''' arguments. A leaf is always accepted, a branch only with PermiteSeleccionarRama. The text
    ''' becomes the node's FullPath, the labels from the root joined by the tree's PathSeparator,
    ''' and the id comes from its Tag.
    ''' </summary>
    Private Sub myTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As Windows.Forms.TreeNodeMouseClickEventArgs) Handles myTree.NodeMouseDoubleClick
        Try
            If myTree.SelectedNode Is Nothing Then
                uxtxtFiltro.Text = String.Empty
                iIdSeleccionado = 0
            Else
                If Me.PermiteSeleccionarRama Or myTree.SelectedNode.Nodes.Count = 0 Then
                    myTree.SelectedNode.EnsureVisible()
                    ' The text is written before the id. In search mode, TextoCambiado therefore
                    ' runs with the previous id and may clear it and raise its own change before
                    ' the new id is stored.
                    uxtxtFiltro.Text = myTree.SelectedNode.FullPath
                    iIdSeleccionado = Recursos.Comun.Datos.IsNullOrNothingOrEmpty(myTree.SelectedNode.Tag, 0)
                End If
            End If
        Catch ex As Exception
            uxtxtFiltro.Text = String.Empty
            iIdSeleccionado = 0
        End Try

        ' The popup closes, and the change is announced, only when a node was accepted or nothing
        ' is selected; double-clicking a branch that may not be selected keeps it open.
        If myTree.SelectedNode Is Nothing OrElse Me.PermiteSeleccionarRama OrElse myTree.SelectedNode.Nodes.Count = 0 Then
            ' A call from the Valor setter passes Nothing; the setter raises the event itself.
            If sender IsNot Nothing Then
                RaiseEvent IdSeleccionadoCambiado(sender, e)
            End If
            myTreeForm.Hide()
        End If
    End Sub

    Private Sub ControlarVisibilidadContextMenuStrip()
        ' Shows the Actualizar item only when AutoCargarDatos is set, and does nothing before the
        ' menu exists.
        If myMenuActualizar IsNot Nothing Then
            Me.myMenuActualizar.Visible = bAutoCargarDatos
        End If
    End Sub

    Private Sub myMenuActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuActualizar.Click
        ' Reloads the tree only when a procedure name is set; errors are swallowed.
        Try
            ' Recargamos los datos
            If Not String.IsNullOrEmpty(ProcSelectArbol) Then Call CargaDatosArbol()
        Catch objException As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search for the node whose Tag equals value. Numeric tags and values compare as
    ''' integers, so a Tag of "12" matches 12; other tags use Equals, so a DBNull Tag matches no
    ''' integer. Returns Nothing when value is Nothing, when no node matches, or when an error is
    ''' swallowed.
    ''' </summary>
    Private Function BuscarNodo(ByVal value As Object, Optional ByVal padre As TreeNode = Nothing) As TreeNode
        Dim retorno As TreeNode = Nothing
        Try
            If value Is Nothing Then
            Else
                Dim nodos As TreeNodeCollection = If(padre Is Nothing, myTree.Nodes, padre.Nodes)
                If nodos.Count > 0 Then
                    Dim it As Integer = 0

                    Do While it < nodos.Count AndAlso (retorno Is Nothing)

                        If nodos(it).Tag IsNot Nothing Then
                            If (IsNumeric(nodos(it).Tag) AndAlso IsNumeric(value) AndAlso CInt(nodos(it).Tag) = CInt(value)) OrElse nodos(it).Tag.Equals(value) Then
                                retorno = nodos(it)
                                Exit Do
                            End If
                        End If
                        ' Each node's children are searched right after the node is tested; the
                        ' loop condition stops at the first match found in a subtree.
                        retorno = BuscarNodo(value, nodos(it))
                        it += 1
                    Loop
                End If
            End If
        Catch ex As Exception
        End Try
        Return retorno
    End Function

    Private Function CargaArbol(ByVal valorPadre As Integer, ByRef myTableDatos As DataTable) As TreeNode()
        Dim retorno As New List(Of TreeNode)
        Try
            Dim rowActual As DataRow
            Dim miNodo As TreeNode
            ' Selects the children of valorPadre. A NULL parent counts as 0, so rows with a NULL
            ' or 0 parent become roots. Each row recurses into its own children, so parent links
            ' must not form a cycle and no row may use 0 as its own value. Any error is logged
            ' and returns the nodes built so far.
            For Each rowActual In myTableDatos.Select("ISNULL(" & MiembroValorPadreArbol & ",0)=" & valorPadre)
                ' Each node shows MiembroMostrarArbol and keeps MiembroValorArbol in its Tag. That
                ' value also passes to the recursive call as an Integer, so it must convert to
                ' one. Example: rows (1, parent NULL, "A") and (2, parent 1, "B") give root A with
                ' child B, whose FullPath is "A\B" with the default separator.
                miNodo = New TreeNode(rowActual.Item(MiembroMostrarArbol).ToString)
                miNodo.Tag = rowActual.Item(MiembroValorArbol)
                retorno.Add(miNodo)
                miNodo.Nodes.AddRange(CargaArbol(rowActual.Item(MiembroValorArbol), myTableDatos))
            Next
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me)
        End Try
        Return retorno.ToArray()
    End Function

    Private Sub uxbtnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnBuscar.Click
        ' Raises ClickBoton before showing the popup. The popup is placed at this control's screen
        ' left, just below the text box, as wide as the control and AltoTreeView high. For a
        ' positive current id, the matching node is selected after Show. Errors are swallowed.
        RaiseEvent ClickBoton(sender, e)
        Try
            Dim pos As Point = Me.PointToScreen(Point.Empty)
            Dim pos2 As Point = uxtxtFiltro.PointToScreen(Point.Empty)

            pos.Offset(0, Me.Height - 1)
            myTreeForm.Location = New Point(pos.X, pos2.Y + uxtxtFiltro.Height + 1)
            myTreeForm.Size = New Size(Me.Width, iAltoTreeView)

            myTreeForm.Show()
            If CInt(Recursos.Comun.Datos.IsNullOrNothingOrEmpty(iIdSeleccionado, 0)) > 0 Then
                myTree.SelectedNode = BuscarNodo(iIdSeleccionado)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
