' A filter control that lets the user pick one record id, either from a linked selection form or,
' in search mode, from a drop-down list of matches that appears as the user types. Typed text
' first reaches a threshold length. Rows then come from CargaDatos or from a DatosNecesitados
' handler, are filtered through the DataTable's DefaultView with LIKE expressions, and are shown
' in a ListBoxI attached to the containing Form. Choosing a row, or an AsignacionCompletada from
' the linked control, stores the id and writes the text with bModificandoTexto set, so TextChanged
' skips its search logic. In search mode, typed text that matches no row's display text resets a
' non-zero id to 0. Parametros, CadenaFiltrado and the Valor* properties expose the id only while
' the filter is checked and the id is non-zero.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text
Imports Recursos.Comun

''' <summary>
''' DefaultEvent makes a designer double-click wire ClickBoton.
''' </summary>
<DefaultEvent("ClickBoton"), ToolboxItem(True)> _
Public Class FiltroBuscar
    Inherits FiltroBase

    'Eventos
    Public Event IdSeleccionadoCambiado(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised before the linked control is opened, so a handler can still assign ControlEnlazado
    ''' for this click.
    ''' </summary>
    Public Event ClickBoton(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised on every qualifying keystroke while the text box has focus, before any data is
    ''' loaded.
    ''' </summary>
    Public Event ListBoxDesplegado(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised instead of calling CargaDatos when AutoCargarDatos is off; the handler is expected to
    ''' fill the DataTable property before TextChanged goes on to filter it.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event KeyPressTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event TextChangedTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LostFocusTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries the linked control that completed the assignment, because the field holding it is
    ''' cleared right after this event.
    ''' </summary>
    Public Event AsignacionCompletada(ByVal sender As System.Object, ByVal e As AsignacionCompletadaEventArgs)
    Public Event TeclaBuscarPulsada(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    'Objetos internos
    WithEvents myControlEnlazado As ControlUX.IRegistroSeleccionable

    'Parámetros
    Private iIdSeleccionado As Integer
    ''' <summary>
    ''' Decides whether myListBox exists and whether the text box accepts typing; Buscador and
    ''' Cargar keep the two in step.
    ''' </summary>
    Private bBuscador As Boolean
    Private bBotonBuscarVisible As Boolean = True
    Private myDataTable As DataTable
    ''' <summary>
    ''' Both thresholds are always written together through Caracteres, so the paired length tests
    ''' in TextChanged reduce to a single test.
    ''' </summary>
    Private iCaracteres As Integer = 3
    ''' <summary>
    ''' Companion to iCaracteres; the final list-hiding test in TextChanged uses only this one.
    ''' </summary>
    Private iCaracteresEnter As Integer = 3
    Private iAltoListBox As Integer = 100
    Private iAnchoListBox As Integer = 0
    Private iTipoCargadoDatos As TipoCargadoDatos
    ''' <summary>
    ''' Set around code-driven text assignments so TextChanged returns before searching or clearing
    ''' the id.
    ''' </summary>
    Private bModificandoTexto As Boolean
    Private bCargadoUnaVez As Boolean
    ''' <summary>
    ''' The Form that the list box was added to; LostFocus uses it to turn the mouse position into
    ''' form coordinates.
    ''' </summary>
    Private myControl As System.Windows.Forms.Control
    Private bAnchoCompletoListBox As Boolean = False
    Private bEscrituraLibre As Boolean = False
    Private bMetodoBusquedaNuevo As Boolean
    ''' <summary>
    ''' Nothing whenever search mode is off; it is recreated each time search mode is switched on.
    ''' </summary>
    Private WithEvents myListBox As ListBoxI
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroValor As String
    Private sMiembroMostrar As String
    Private sMiembroFiltrar As String
    Private bIgnorarAcentos As Boolean = False
    ''' <summary>
    ''' Base parameters for ProcSelect; CargaDatos clones them before each load.
    ''' </summary>
    Private myGestorParametrosSelect As New Datos.MultiDataParametrosSelect
    ''' <summary>
    ''' Name of the parameter that receives the typed text when data is loaded per characters
    ''' written.
    ''' </summary>
    Private sNombreParametroFiltrado As String
    Private bSeleccionarTodoEnFoco As Boolean = True
    Private bAnchoTexto As Boolean
    Private bLanzarClickBotonF4 As Boolean

#Region "Propiedades"
    <Description("Obtiene el control TextBox del filtro."), Browsable(False)> _
    Public ReadOnly Property TextBox() As TextBoxI
        Get
            Return uxtxtFiltro
        End Get
    End Property

    ''' <summary>
    ''' Throws whenever NombreParametro is empty, even if the filter is unchecked or no id is
    ''' selected.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Parametros() As Datos.GestorParametros
        Get
            'Control de errores
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            ' A new manager is built on every read, so callers never share parameter state.
            Dim myGestorParametros As New Datos.GestorParametros

            'Asignación parámetro
            If GenerarParametros AndAlso uxchkFiltro.Checked = True AndAlso CInt(Datos.IsNullOrNothing(iIdSeleccionado, 0)) <> 0 Then myGestorParametros.Add(sNombreParametro, iIdSeleccionado)

            ' Empty unless GenerarParametros is on, the box is checked and an id is chosen.
            Return myGestorParametros
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            ' Stays empty unless GenerarCadenaFiltrado, Checked and a non-zero id all hold;
            ' otherwise CreaCadenaFiltro receives the check box caption, the "igual a" resource
            ' text and the current text.
            Dim sCadena As String = String.Empty

            'Asignación cadena filtrado
            If GenerarCadenaFiltrado AndAlso uxchkFiltro.Checked = True AndAlso CInt(Datos.IsNullOrNothing(iIdSeleccionado, 0)) <> 0 Then ControlUX.CreaCadenaFiltro(sCadena, uxchkFiltro.Text & " " & ControlUX.CogerRecurso("ControlUX_TextoIgual", "igual a", GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara") & " " & uxtxtFiltro.Text)

            ' Returns String.Empty when any of the conditions fails.
            Return sCadena
        End Get
    End Property

    ''' <summary>
    ''' Setting the id here does not change the visible text; callers must set TextoTextBox
    ''' separately if they need both.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("Obtiene o establece el valor seleccionado.")> _
    Public Shadows Property Valor() As Integer
        Get
            Return iIdSeleccionado
        End Get
        Set(ByVal value As Integer)
            iIdSeleccionado = value

            ' Removes the search button from tab order once an id is chosen and restores it when
            ' the id is 0.
            If iIdSeleccionado <> 0 Then uxbtnBuscar.TabStop = False Else uxbtnBuscar.TabStop = True

            ' Raised on every assignment, including one that repeats the current value.
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("Obtiene el valor seleccionado con el tipo Nullable(Of Integer).")> _
    Public ReadOnly Property ValorNullableOfInteger() As Integer?
        Get
            ' Returns the id only when checked and non-zero; otherwise DevolverNulos picks between
            ' Nothing and 0.
            If Checked = True AndAlso iIdSeleccionado <> 0 Then Return iIdSeleccionado Else If DevolverNulos = True Then Return Nothing Else Return 0
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("Obtiene el valor seleccionado con el tipo Nullable(Of Byte).")> _
    Public ReadOnly Property ValorNullableOfByte() As Byte?
        Get
            ' Same rules as ValorNullableOfInteger, but the implicit Integer-to-Byte conversion
            ' needs the id to fit the 0 to 255 range.
            If Checked = True AndAlso iIdSeleccionado <> 0 Then Return iIdSeleccionado Else If DevolverNulos = True Then Return Nothing Else Return 0
        End Get
    End Property

    <Browsable(True), Description("Obtiene o establece el control que se utilizará para seleccionar el valor cuando el botón de buscar se encuentra visible.")> _
    Public Property ControlEnlazado() As ControlUX.IRegistroSeleccionable
        Get
            ' Used by the search button; the field is cleared after each AsignacionCompletada, so
            ' it must be assigned again before the next search.
            Return myControlEnlazado
        End Get
        Set(ByVal value As ControlUX.IRegistroSeleccionable)
            myControlEnlazado = value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el filtro actuará en modo buscador.")> _
    Public Property Buscador() As Boolean
        Get
            Return bBuscador
        End Get
        Set(ByVal value As Boolean)
            ' Each switch to True creates a fresh ListBoxI and unlocks typing; False drops the
            ' list and locks the text box.
            bBuscador = value

            If bBuscador = True Then
                myListBox = New ListBoxI
                uxtxtFiltro.Bloqueado = False
            Else
                myListBox = Nothing
                uxtxtFiltro.Bloqueado = True
            End If
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Description("Obtiene o establece la visibilidad del botón buscar.")> _
    Public Property BotonBuscarVisible() As Boolean
        Get
            Return bBotonBuscarVisible
        End Get
        Set(ByVal value As Boolean)
            bBotonBuscarVisible = value
            ' Re-applies button visibility and text box width immediately.
            AlternarVisiblilidadBotonBuscar()
        End Set
    End Property

    <Browsable(False), Description("Obtiene o establece el objeto DataTable que contendrá los datos de búsqueda cuando el control actúa en modo buscador.")> _
    Public Property DataTable() As DataTable
        Get
            Return myDataTable
        End Get
        Set(ByVal value As DataTable)
            ' Filtered in place through DefaultView.RowFilter; in per-character mode TextChanged
            ' sets it back to Nothing whenever the text falls below the threshold.
            myDataTable = value
        End Set
    End Property

    <Browsable(True), DefaultValue(3), Description("Obtiene o establece el número de caracteres necesarios para mostrar la lista de coincidencias cuando el control actúa en modo buscador.")> _
    Public Property Caracteres() As Integer
        Get
            Return iCaracteres
        End Get
        Set(ByVal value As Integer)
            ' Both thresholds get the same value.
            iCaracteres = value
            iCaracteresEnter = value
        End Set
    End Property

    <Browsable(True), DefaultValue(100), Description("Obtiene o establece la altura del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador.")> _
    Public Property AltoListBox() As Integer
        Get
            Return iAltoListBox
        End Get
        Set(ByVal value As Integer)
            iAltoListBox = value
        End Set
    End Property

    ''' <summary>
    ''' A value of 0 makes the list's width follow the text box area instead.
    ''' </summary>
    <Browsable(True), DefaultValue(0), Description("Obtiene o establece el ancho del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador, si es 0 se pondrá el ancho del control.")> _
    Public Property AnchoListBox() As Integer
        Get
            Return iAnchoListBox
        End Get
        Set(ByVal value As Integer)
            iAnchoListBox = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses between loading once on first qualifying input and reloading each time the text
    ''' reaches the threshold length.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el tipo de cargado de datos que se realizará. TodoUnaVez sólo lanzará el evento DatosNecesitados una vez, SegunCaracteresEscritos lanzará el evento DatosNecesitados en función de los caracteres escritos (con esta opción se recomienda filtrar en base de datos).")> _
    Public Property CargadoDatos() As TipoCargadoDatos
        Get
            Return iTipoCargadoDatos
        End Get
        Set(ByVal value As TipoCargadoDatos)
            iTipoCargadoDatos = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene o establece el valor de la caja de texto.")> _
    Public Property TextoTextBox() As String
        Get
            Return uxtxtFiltro.Text
        End Get
        Set(ByVal value As String)
            ' This assignment does not set bModificandoTexto, so TextChanged runs in full and in
            ' search mode may reset the id when the text matches no row.
            uxtxtFiltro.Text = value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el ListBox ocupará todo el ancho del control.")> _
    Public Property AnchoCompletoListBox() As Boolean
        Get
            Return bAnchoCompletoListBox
        End Get
        Set(ByVal value As Boolean)
            bAnchoCompletoListBox = value
        End Set
    End Property

    ''' <summary>
    ''' When on, the list widens to the longest display value; the measurement needs MiembroMostrar
    ''' to be set.
    ''' </summary>
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si el ListBox ocupará el ancho del texto más largo.")> _
    Public Property AnchoTexto() As Boolean
        Get
            Return bAnchoTexto
        End Get
        Set(ByVal value As Boolean)
            bAnchoTexto = value
        End Set
    End Property


    ''' <summary>
    ''' When on, unmatched text is kept after focus leaves instead of being cleared.
    ''' </summary>
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si se permitirá escribir libremente en el control.")> _
    Public Property EscrituraLibre() As Boolean
        Get
            Return bEscrituraLibre
        End Get
        Set(ByVal value As Boolean)
            bEscrituraLibre = value
        End Set
    End Property

    ''' <summary>
    ''' Switches the filter from one LIKE on the whole text to one LIKE per word joined with AND.
    ''' </summary>
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si la búsqueda se realiza por palabras.")> _
    Public Property MetodoBusquedaNuevo() As Boolean
        Get
            Return bMetodoBusquedaNuevo
        End Get
        Set(ByVal value As Boolean)
            bMetodoBusquedaNuevo = value
        End Set
    End Property

    ''' <summary>
    ''' Buscador and Cargar also write this flag, so it can be overwritten by either.
    ''' </summary>
    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(False), Description("Obtiene o establece si el usuario podrá modificar los datos del control.")> _
    Public Property Bloqueado() As Boolean
        Get
            Return uxtxtFiltro.Bloqueado
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.Bloqueado = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control.")> _
    Public Property TipoDatosValidacion() As TextBoxI.TipoDatos
        Get
            Return uxtxtFiltro.TipoDatosValidacion
        End Get
        Set(ByVal value As TextBoxI.TipoDatos)
            uxtxtFiltro.TipoDatosValidacion = value

            ' Only the listed validation types adjust alignment and ForzarCero; any other type
            ' keeps the current settings.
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

    ''' <summary>
    ''' This and the following properties up to AcceptsReturn are direct pass-throughs to the inner
    ''' text box.
    ''' </summary>
    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(2), Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real.")> _
    Public Property Decimales() As Integer
        Get
            Return uxtxtFiltro.Decimales
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.Decimales = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(-2147483647), Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real.")> _
    Public Property ValorMinimo() As Integer
        Get
            Return uxtxtFiltro.ValorMinimo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMinimo = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(2147483647), Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real.")> _
    Public Property ValorMaximo() As Integer
        Get
            Return uxtxtFiltro.ValorMaximo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMaximo = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As Color
        Get
            Return uxtxtFiltro.ColorFoco
        End Get
        Set(ByVal value As Color)
            uxtxtFiltro.ColorFoco = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(False), Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxtxtFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(False), Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero.")> _
    Public Property ForzarCero() As Boolean
        Get
            Return uxtxtFiltro.ForzarCero
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.ForzarCero = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece cómo se alinea el texto en un control System.Windows.Forms.TextBox.")> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return uxtxtFiltro.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            uxtxtFiltro.TextAlign = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece si el control System.Windows.Forms.TextBox modifica la condición de mayúscula o minúscula de los caracteres a medida que se escriben.")> _
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return uxtxtFiltro.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            uxtxtFiltro.CharacterCasing = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto."), DefaultValue(32767)> _
    Public Property MaxLength() As Integer
        Get
            Return uxtxtFiltro.MaxLength
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.MaxLength = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), Description("Obtiene o establece si el cuadro de texto admite la tecla 'ENTRAR' como salto de línea."), DefaultValue(False)> _
    Public Property AcceptsReturn() As Boolean
        Get
            Return uxtxtFiltro.AcceptsReturn
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.AcceptsReturn = value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(True), Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
    Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            ' The getter also pushes the stored flag into the text box, so every read re-syncs the
            ' two.
            uxtxtFiltro.SeleccionarTodoEnFoco = bSeleccionarTodoEnFoco
            Return bSeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarTodoEnFoco = value
            uxtxtFiltro.SeleccionarTodoEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' When on, CargaDatos runs instead of raising DatosNecesitados.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False), Description("Obtiene o establece si el control cargarán los datos automáticamente.")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property

    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos.")> _
    Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal value As String)
            sProcSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes the list's ValueMember; when empty, column 0 of the table is used.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el primer campo de la consulta por defecto.")> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal value As String)
            sMiembroValor = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes the list's DisplayMember and the text-match column; when empty, column 1 is used, so
    ''' the table needs at least two columns.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el segundo campo de la consulta por defecto.")> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal value As String)
            sMiembroMostrar = value
        End Set
    End Property

    ''' <summary>
    ''' The filter column is chosen in order: MiembroFiltrar, then MiembroMostrar, then column 1.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del campo que se usa para filtrar internamente cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar.")> _
    Public Property MiembroFiltrar() As String
        Get
            Return sMiembroFiltrar
        End Get
        Set(ByVal value As String)
            sMiembroFiltrar = value
        End Set
    End Property

    ''' <summary>
    ''' When on, a helper column holding the QuitarTildes form of the filter column is added to the
    ''' table and filtered instead.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False), Description("Obtiene o establece si se ignoran los acentos al filtrar. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar.")> _
    Public Property IgnorarAcentos() As Boolean
        Get
            Return bIgnorarAcentos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarAcentos = value
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer persist the parameters inside the collection, not
    ''' the collection reference.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("Colección de parámetros del procedimiento Select.")> _
    Public Property ParametrosSelect() As Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Only sent by CargaDatos in SegunCaracteresEscritos mode.
    ''' </summary>
    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre de parámetro que se utilizará para filtrar los datos cuando el control actúa en modo buscador y que se enviará al procedimiento Select.")> _
    Public Property NombreParametroFiltrado() As String
        Get
            Return sNombreParametroFiltrado
        End Get
        Set(ByVal value As String)
            sNombreParametroFiltrado = value
        End Set
    End Property


    ''' <summary>
    ''' When on, F4 in the text box opens the search as if the button had been clicked.
    ''' </summary>
    <Browsable(True), Category("Varios"), Description("Obtiene o establece si al pulsar el botón F4 se lanzará el click del botón de buscar.")> _
    Public Property LanzarClickBotonF4() As Boolean
        Get
            Return bLanzarClickBotonF4
        End Get
        Set(ByVal value As Boolean)
            bLanzarClickBotonF4 = value
        End Set
    End Property

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Sets the button image and repeats the Buscador logic, so the list box and the lock state
    ''' match bBuscador.
    ''' </summary>
    Protected Overrides Sub Cargar()
        'Iconos botones
        uxbtnBuscar.Image = GLOBAL_ResourceManager.GetObject(uxbtnBuscar.Tag)

        'Configuración ListBox
        If bBuscador = True Then
            myListBox = New ListBoxI
            uxtxtFiltro.Bloqueado = False
        Else
            myListBox = Nothing
            uxtxtFiltro.Bloqueado = True
        End If

        'Forzado Expediente
        If GLOBAL_IdAplicacion = EnumAplicaciones.ConsultaSantiago Then
            ' For this application id, F4 opens the search and the list width follows the longest
            ' item, overriding the designer values.
            bLanzarClickBotonF4 = True
            bAnchoTexto = True
        End If

        ' Runs last so the text box width accounts for the button's final visibility.
        AlternarVisiblilidadBotonBuscar()
    End Sub
    ''' <summary>
    ''' Shows the text box and button only while checked and focuses the text box in search mode.
    ''' </summary>
    Private Sub uxFiltroBuscar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.CheckedChanged
        AlternarVisiblilidadBotonBuscar()
        uxtxtFiltro.Visible = Checked
        ' The button shows only when checked and BotonBuscarVisible both hold.
        uxbtnBuscar.Visible = IIf(Checked = True, bBotonBuscarVisible, False)
        ' Focus lets the user start typing right after ticking the box.
        If Checked = True AndAlso bBuscador = True Then uxtxtFiltro.Focus()
    End Sub

    'Búsqueda
    Private Sub uxbtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnBuscar.Click
        ' Raised first so handlers can prepare or assign ControlEnlazado before the check below.
        RaiseEvent ClickBoton(sender, e)

        ' Without a linked control, the click only raises ClickBoton.
        If myControlEnlazado Is Nothing = False Then
            'Se obliga a activar el botón aceptar para que al seleccionar un registro se seleccione automáticamente
            myControlEnlazado.ModoSeleccion = True

            'Generalmente, el formulario padre que sea MdiParent invoca a este método, por tanto ya tendrá este valor
            'Sin embargo, si se llama desde PantallaBusqueda más conviene el MdiParent, pues parte del proceso se inicia obligatoriamente desde una MDI
            'El MdiParent siempre será el Formulario Principal
            If Me.myForm Is Nothing Then
                'Si no es un formulario (Información campaña, E-caso)
                myControlEnlazado.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ' Non-modal; the result arrives later through the linked control's
                ' AsignacionCompletada.
                myControlEnlazado.Show()
            ElseIf myForm.MdiParent Is Nothing Then
                'Si el padre no es un MDIParent (Buscadores en busqueda recepción)
                myControlEnlazado.AbrirFormulariosModificacionComoModales = True
                ' ShowDialog blocks until the linked form closes.
                myControlEnlazado.ShowDialog()
            Else
                'En otro caso (normal)
                myControlEnlazado.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ' Non-modal, inside the main MDI window.
                myControlEnlazado.Show()
            End If
        End If
    End Sub

    'ListBox
    Private Sub uxtxtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyDown
        'Atajos de teclado
        If e.KeyCode = Keys.Down AndAlso myListBox.Visible = True AndAlso CInt(myListBox.Items.Count - 1) > myListBox.SelectedIndex Then
            ' Moves the highlight down only while the list is visible and not on its last item;
            ' with 5 items and index 4, the test 4 > 4 fails.
            myListBox.SelectedIndex = myListBox.SelectedIndex + 1
            ' Suppressing the key keeps the caret from moving while the highlight changes.
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.Up AndAlso myListBox.Visible = True AndAlso myListBox.SelectedIndex > 0 Then
            ' Stops at index 0; with no selection (index -1) the test fails too.
            myListBox.SelectedIndex = myListBox.SelectedIndex - 1
            e.SuppressKeyPress = True
        End If
        ' Enter and Tab are always suppressed here and commit the highlighted item; with nothing
        ' highlighted, the commit only hides the list and refocuses.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab Then
            e.SuppressKeyPress = True
            ' Outside search mode the list is Nothing, so nothing is committed.
            If Not myListBox Is Nothing Then myListBox_Click(Me, System.EventArgs.Empty)
        End If
        If e.KeyCode = Keys.F4 Then
            If bLanzarClickBotonF4 = True Then
                ' Goes through the same path as the button, including ClickBoton with a Nothing
                ' sender.
                PantallaBusqueda()
            End If

            ' Raised on every F4, whether or not the search was opened.
            RaiseEvent TeclaBuscarPulsada(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Hides the list when focus leaves, except when the mouse is over it, so a click on an item
    ''' still reaches myListBox_Click.
    ''' </summary>
    Private Sub uxtxtFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.LostFocus
        'Cierre ListBox
        If Not myListBox Is Nothing AndAlso Not myControl Is Nothing Then
            Dim myRect1 As System.Drawing.Rectangle = myListBox.Bounds
            ' The mouse position is converted to the Form's coordinates because the list box lives
            ' in that Form's Controls.
            If Not myRect1.Contains(myControl.PointToClient(Windows.Forms.Control.MousePosition)) Then myListBox.Visible = False
        End If

        'Limpieza texto
        If Valor = 0 AndAlso Not myListBox Is Nothing AndAlso myListBox.Visible = False AndAlso bEscrituraLibre = False Then uxtxtFiltro.Text = String.Empty

        ' Forwarded after the list and text have been handled.
        RaiseEvent LostFocusTextBox(sender, e)
    End Sub
    ''' <summary>
    ''' Drives the search: cache invalidation, data loading, filtering, list sizing and positioning,
    ''' then id invalidation.
    ''' </summary>
    Private Sub uxtxtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.TextChanged
        RaiseEvent TextChangedTextBox(sender, e)

        ' Dropping the cached table below the threshold forces a reload with the new prefix; with
        ' a threshold of 3, "abc" loads, backspace to "ab" clears it, and "abd" loads again.
        If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos AndAlso (uxtxtFiltro.Text.Length < iCaracteres Or uxtxtFiltro.Text.Length < iCaracteresEnter) Then myDataTable = Nothing
        ' Placed after the cache reset, so code-driven text below the threshold still drops the
        ' table.
        If bModificandoTexto = True Then Exit Sub

        ' Outside search mode no list logic or id reset happens.
        If bBuscador = False Then Exit Sub
        ' With both thresholds equal, this is a single length check.
        If uxtxtFiltro.Text.Length >= iCaracteresEnter OrElse uxtxtFiltro.Text.Length >= iCaracteres Then
            ' Only a focused text box opens the list, so text set while unfocused filters nothing
            ' and shows nothing.
            If uxtxtFiltro.Focused = True Then
                ' Raised on every qualifying keystroke, before any data load.
                RaiseEvent ListBoxDesplegado(Me, System.EventArgs.Empty)

                'Descarga datos necesarios para rellenar el ListBox
                Select Case iTipoCargadoDatos
                    ' Loads only on the first qualifying keystroke; later keystrokes only filter
                    ' the table already held.
                    Case TipoCargadoDatos.TodoUnaVez
                        If bCargadoUnaVez = False Then
                            If bAutoCargarDatos = True Then
                                CargaDatos()
                            Else
                                RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
                            End If
                            ' Set even if the DatosNecesitados handler supplied nothing, so no
                            ' second request is made.
                            bCargadoUnaVez = True
                        End If
                    Case TipoCargadoDatos.SegunCaracteresEscritos
                        ' Loads only when the length equals the threshold exactly and no table is
                        ' held; with threshold 3, "abc" loads using "abc" and "abcd" filters that
                        ' result locally.
                        If uxtxtFiltro.Text.Length = iCaracteresEnter OrElse uxtxtFiltro.Text.Length = iCaracteres Then
                            If myDataTable Is Nothing Then
                                If bAutoCargarDatos = True Then
                                    CargaDatos()
                                Else
                                    RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
                                End If
                            End If
                        End If
                End Select

                'Generación de datos para el ListBox
                If Not myDataTable Is Nothing AndAlso myDataTable.Columns.Count > 0 AndAlso Not myListBox Is Nothing Then
                    ' The helper column is recomputed for every row on each keystroke, so it
                    ' follows any change in the source data.
                    If bIgnorarAcentos = True Then
                        'Modificamos o añadimos una nueva columna con las cadenas sin tildes para poder filtrar
                        If myDataTable.Columns.Contains("ColumnaFiltrarIgnorarAcentos") = False Then myDataTable.Columns.Add("ColumnaFiltrarIgnorarAcentos")
                        For Each Fila As DataRow In myDataTable.Rows
                            ' Null source values become an empty string before accents are
                            ' stripped.
                            Fila("ColumnaFiltrarIgnorarAcentos") = QuitarTildes(Datos.IsNullOrNothing(Fila(IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar)), ""))
                        Next
                    End If

                    If Not bMetodoBusquedaNuevo Then 'Busqueda como la de siempre (LIKE '%texto%')
                        ' Quotes are removed and LIKE wildcards are bracketed; "50% o'k" becomes
                        ' "50[%] ok".
                        Dim sTexto As String = EscaparLike(uxtxtFiltro.Text.Replace("'", String.Empty))
                        If bIgnorarAcentos = False Then
                            ' Gives, for example, Nombre LIKE '%50[%] ok%', matching the text
                            ' anywhere in the column.
                            myDataTable.DefaultView.RowFilter = IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar) & " LIKE '%" & sTexto & "%'"
                        Else
                            ' Both sides pass through QuitarTildes, so the helper column and the
                            ' pattern compare in the same form.
                            myDataTable.DefaultView.RowFilter = "ColumnaFiltrarIgnorarAcentos LIKE '%" & QuitarTildes(sTexto) & "%'"
                        End If
                    Else 'Busqueda por palabras (un LIKE por palabra y encadenado con AND)
                        ' Built up as one LIKE clause per word.
                        Dim sFiltro As String = String.Empty
                        Dim sCadFiltroNoAcentos As String
                        ' Here quotes are doubled rather than removed, so they still take part in
                        ' the match.
                        Dim sTexto As String = uxtxtFiltro.Text.Replace("'", "''")
                        ' The column prefix is chosen once; only the word changes per clause.
                        If bIgnorarAcentos = False Then sCadFiltroNoAcentos = IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar) & " LIKE '%" Else sCadFiltroNoAcentos = "ColumnaFiltrarIgnorarAcentos LIKE '%"
                        ' Percent signs act as word separators before the remaining wildcards are
                        ' escaped.
                        sTexto = EscaparLike(sTexto.Replace("%", " "))
                        ' Consecutive spaces produce empty entries, which the loop below skips.
                        Dim aArray As String() = Split(sTexto, " ")
                        For Each palabra As String In aArray
                            ' IIf evaluates both branches, so QuitarTildes runs even when accents
                            ' are not ignored.
                            palabra = IIf(bIgnorarAcentos = True, QuitarTildes(palabra.Trim), palabra.Trim)
                            If palabra <> String.Empty Then
                                ' "juan  per" gives Nombre LIKE '%juan%' AND Nombre LIKE '%per%'
                                ' AND , trimmed below.
                                sFiltro &= sCadFiltroNoAcentos & palabra & "%' AND "
                            End If
                        Next palabra
                        ' Removes the trailing " AND " (5 characters); text with no words leaves
                        ' an empty filter, which shows all rows.
                        If sFiltro <> String.Empty Then sFiltro = Strings.Left(sFiltro, sFiltro.Length - 5)
                        ' An empty RowFilter removes filtering, so every row is listed.
                        myDataTable.DefaultView.RowFilter = sFiltro
                    End If

                    ' Clearing first makes the list rebind even when the new source looks the
                    ' same.
                    myListBox.DataSource = Nothing
                    ' ToTable copies the filtered rows, so the list holds a snapshot while
                    ' myDataTable keeps every row.
                    myListBox.DataSource = myDataTable.DefaultView.ToTable
                    ' Members are set after DataSource and fall back to columns 1 and 0.
                    myListBox.DisplayMember = IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar)
                    myListBox.ValueMember = IIf(String.IsNullOrEmpty(sMiembroValor), myDataTable.Columns(0).ColumnName, sMiembroValor)
                End If

                'Ajuste automático ancho del listbox si está activada la propiedad AnchoTexto
                Dim ancho As Single = 0
                ' Skipped when MiembroMostrar is empty, even though the list then shows column 1.
                If bAnchoTexto = True AndAlso Not myListBox.DataSource Is Nothing AndAlso Not Datos.IsNullOrNothing(MiembroMostrar) Then
                    Using g As Drawing.Graphics = Me.CreateGraphics
                    For i = 0 To CType(myListBox.DataSource, DataTable).Rows.Count - 1
                        ' Measured with the list's font so the width fits the rendered text.
                        Dim sizeItem As Drawing.SizeF = g.MeasureString(CType(myListBox.DataSource, DataTable).Rows(i)(MiembroMostrar), myListBox.Font)
                        If ancho < sizeItem.Width Then
                            ' The stored width already includes 20 pixels of padding; widths 100
                            ' then 130 give 120 and then 150.
                            ancho = sizeItem.Width + 20
                        End If
                    Next
                    End Using
                End If

                'Ajuste ancho ListBox
                If Not myListBox Is Nothing AndAlso myListBox.Visible = True AndAlso bAnchoCompletoListBox = False Then
                    ' The offset of the text box area from the left, which is the control width
                    ' minus the text box and visible button; with widths 300, 180 and 20 it is
                    ' 100.
                    Dim iAnchoExtra As Integer = Me.Width - uxtxtFiltro.Width - IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0)
                    Dim iAnchoPadreDisponible As Single
                    ' With no fixed width and items narrower than the text box area, the list
                    ' takes that area's width.
                    If iAnchoListBox = 0 And ancho < Me.Width - uxtxtFiltro.Left - iAnchoExtra Then
                        myListBox.Width = Me.Width - uxtxtFiltro.Left - iAnchoExtra
                    Else
                        If Not myListBox.Parent Is Nothing Then
                            ' Caps the width 17 pixels short of the parent's right edge from the
                            ' list's current Left.
                            iAnchoPadreDisponible = myListBox.Parent.Width - myListBox.Left - 17
                        End If
                        ' A fixed AnchoListBox wins over the measured width when it is larger;
                        ' otherwise the measured width is used unless it overflows the parent.
                        If ancho < iAnchoListBox Then
                            myListBox.Width = iAnchoListBox
                        ElseIf iAnchoPadreDisponible < ancho Then
                            myListBox.Width = iAnchoPadreDisponible
                        Else
                            myListBox.Width = ancho
                        End If
                    End If
                End If

                'Mostrar ListBox
                If Not myListBox Is Nothing AndAlso myListBox.Visible = False Then
                    ' This block runs only while the list is hidden, placing and sizing it before
                    ' showing.
                    myListBox.SuspendLayout()

                    'Establezco el padre como escala
                    Dim iLeftDialog, iTopDialog As Integer
                    ' Walks up the parent chain adding each container's Left and Top until a Form
                    ' is reached, giving this control's origin in Form coordinates; the control
                    ' must sit inside a Form.
                    Dim bIniciado As Boolean = False
                    myControl = Me.Parent
                    While Not bIniciado
                        If TypeOf (myControl) Is Form Then
                            bIniciado = True
                        Else
                            iLeftDialog += myControl.Left
                            iTopDialog += myControl.Top
                            myControl = myControl.Parent
                        End If
                    End While
                    ' Hosting the list on the Form lets it overflow the bounds of its containers.
                    myControl.Controls.Add(myListBox)

                    'Ajusto los ejes
                    If bAnchoCompletoListBox = False Then
                        ' Same offset as in the resize block above.
                        Dim iAnchoExtra As Integer = Me.Width - uxtxtFiltro.Width - IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0)

                        'Eje X
                        myListBox.Left = iLeftDialog + iAnchoExtra + Me.Left + uxtxtFiltro.Left

                        'Ajusto ancho
                        Dim iAnchoPadreDisponible As Single
                        ' Same width rules as the resize block, now that the list has a parent to
                        ' measure against.
                        If iAnchoListBox = 0 And ancho < Me.Width - uxtxtFiltro.Left - iAnchoExtra Then
                            myListBox.Width = Me.Width - uxtxtFiltro.Left - iAnchoExtra
                        Else
                            If Not myListBox.Parent Is Nothing Then
                                iAnchoPadreDisponible = myListBox.Parent.Width - myListBox.Left - 17
                            End If
                            If ancho < iAnchoListBox Then
                                myListBox.Width = iAnchoListBox
                            ElseIf Not myListBox.Parent Is Nothing AndAlso iAnchoPadreDisponible < ancho Then
                                myListBox.Width = iAnchoPadreDisponible
                            Else
                                myListBox.Width = ancho
                            End If
                        End If
                    Else
                        'Eje X
                        myListBox.Left = iLeftDialog + Me.Left + uxtxtFiltro.Left

                        'Ajusto ancho
                        If iAnchoListBox = 0 Then myListBox.Width = Me.Width - uxtxtFiltro.Left Else myListBox.Width = iAnchoListBox
                    End If

                    'Eje Y
                    myListBox.Top = iTopDialog + Me.Top + Me.Height

                    'Ajusto alto
                    myListBox.Height = iAltoListBox

                    'Si el listbox tiene datos para mostrar lo establecemos visible
                    If Not myListBox.DataSource Is Nothing AndAlso CType(myListBox.DataSource, DataTable).Rows.Count > 0 Then myListBox.Visible = True

                    ' Brings the list above the Form's other controls so it is not hidden behind
                    ' them.
                    myListBox.BringToFront()

                    ' Layout resumes only after position, size and visibility are final.
                    myListBox.ResumeLayout()
                End If
            End If
        End If
        ' Hides the list when the text falls below iCaracteresEnter or the filter left no items.
        If Not myListBox Is Nothing AndAlso (uxtxtFiltro.Text.Length < iCaracteresEnter OrElse myListBox.Items.Count = 0) Then
            myListBox.Visible = False
        End If

        'Control modificación texto por código (OBSOLETO)
        Dim bAceptarTexto As Boolean = False
        ' The full table, not the filtered copy, is searched for a row whose display text equals
        ' the current text.
        If Not myDataTable Is Nothing Then
            For Each myDataRow As DataRow In myDataTable.Rows
                ' The match is exact and case-sensitive against MiembroMostrar or column 1, with
                ' nulls read as empty.
                If uxtxtFiltro.Text = Datos.CogeTextoSinNulos(myDataRow.Item(IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar))) Then
                    bAceptarTexto = True
                    Exit For
                End If
            Next
        End If
        ' Typing "Garc" after "García" was chosen matches no row, so the id resets to 0 and the
        ' button rejoins the tab order.
        If bAceptarTexto = False AndAlso iIdSeleccionado <> 0 Then
            iIdSeleccionado = 0
            uxbtnBuscar.TabStop = True

            ' Raised only when a non-zero id is actually cleared.
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
        End If

    End Sub
    ''' <summary>
    ''' Forwards the inner text box's KeyPress to users of this control.
    ''' </summary>
    Private Sub uxtxtFiltro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxtxtFiltro.KeyPress
        RaiseEvent KeyPressTextBox(sender, e)
    End Sub
    ''' <summary>
    ''' Commits the highlighted row; Enter or Tab in the text box and Enter in the list also route
    ''' here.
    ''' </summary>
    Private Sub myListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myListBox.Click
        ' With nothing highlighted (index -1), nothing is committed, but the list still closes and
        ' the text box regains focus.
        If myListBox.SelectedIndex <> -1 Then
            'Establezco el valor
            iIdSeleccionado = myListBox.SelectedValue
            'Establezco el texto
            bModificandoTexto = True
            ' The guard around this assignment keeps TextChanged from searching again or resetting
            ' the id just set.
            uxtxtFiltro.Text = myListBox.Text
            bModificandoTexto = False
            'Alterno el tabstop del botón para evitar posibles bugs
            If iIdSeleccionado <> 0 Then uxbtnBuscar.TabStop = False Else uxbtnBuscar.TabStop = True
            'Notifico
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
        End If
        ' The list always closes, whether or not a row was committed.
        myListBox.Visible = False
        ' Focus returns to the text box so typing can continue.
        uxtxtFiltro.Focus()
    End Sub
    ''' <summary>
    ''' Enter or Tab while the list has focus commits the highlighted row as a click would.
    ''' </summary>
    Private Sub myListBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles myListBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Tab) Then myListBox_Click(Me, System.EventArgs.Empty)
    End Sub

    'Generales
    Private Sub AlternarVisiblilidadBotonBuscar()
        ' Acts only while checked; CheckedChanged hides both controls when unchecked.
        If Checked = True Then
            uxbtnBuscar.Visible = bBotonBuscarVisible
            If bBotonBuscarVisible = True Then
                ' The text box fills the panel minus the button, so the button sits at the right
                ' edge.
                uxtxtFiltro.Width = uxpnlControles.Width - uxbtnBuscar.Width
            Else
                uxtxtFiltro.Width = uxpnlControles.Width
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the search data synchronously with ProcSelect and replaces myDataTable; on failure the
    ''' previous table stays.
    ''' </summary>
    Public Overridable Sub CargaDatos()
        Try
            Cursor = Cursors.WaitCursor

            'Busco los datos
            Dim myGestorParametros As New Datos.GestorParametros
            ' Cloning keeps the filter parameter added below out of ParametrosSelect, so repeated
            ' loads do not add it twice.
            myGestorParametros = myGestorParametrosSelect.Parametros.Clonar
            ' In per-character mode the current text, at threshold length, is sent as the filter
            ' value.
            If iTipoCargadoDatos = FiltroBuscar.TipoCargadoDatos.SegunCaracteresEscritos Then myGestorParametros.Add(sNombreParametroFiltrado, uxtxtFiltro.Text)
            ' Needs both a global connection and a non-empty procedure name.
            If GLOBAL_Conexion Is Nothing = False AndAlso sProcSelect Is Nothing = False AndAlso sProcSelect.Length > 0 Then
                myDataTable = Datos.Select(sProcSelect, myGestorParametros)
            Else
                ' Caught just below and logged, so no exception reaches the caller.
                Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If

            Cursor = Cursors.Default
        Catch ex As System.Exception
            ' Errors are logged against this control instead of being rethrown.
            ControlErrores.LogModulo(ex, Me)
        Finally
            ' The cursor is restored even when an error was logged.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Receives the linked form's selection and copies its id and name into this control.
    ''' </summary>
    Private Sub myControlEnlazado_AsignacionCompletada(ByVal sender As Object, ByVal e As System.EventArgs) Handles myControlEnlazado.AsignacionCompletada
        'Cargo el identificador, puede ser que sea el mismo que ya tuviese el control
        Dim iId As Integer = myControlEnlazado.IdRegistroSeleccionado
        ' An id of 0, or the same id already held, leaves the text untouched and raises no change
        ' event.
        If iId <> 0 AndAlso iIdSeleccionado <> iId Then
            'Establezco el valor
            iIdSeleccionado = iId
            'Establezco el texto
            bModificandoTexto = True
            ' The guard stops TextChanged from resetting the id because the name may match no
            ' cached row.
            uxtxtFiltro.Text = myControlEnlazado.NombreRegistroSeleccionado
            bModificandoTexto = False
            'Alterno el tabstop del botón para evitar posibles bugs
            If iIdSeleccionado <> 0 Then uxbtnBuscar.TabStop = False Else uxbtnBuscar.TabStop = True
            'Notifico
            RaiseEvent IdSeleccionadoCambiado(Me, System.EventArgs.Empty)
        End If

        'Borro los datos de myDataTable si existe para continuar funcionando con el modo por carácteres
        If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos AndAlso Not myListBox Is Nothing Then
            ' Without the cache, the next time typing reaches the threshold the data is loaded
            ' again.
            myDataTable = Nothing
            ' Unbinds the list so stale rows are not shown.
            myListBox.DataSource = Nothing
        End If

        'Actualizo
        Dim args As New AsignacionCompletadaEventArgs
        ' The linked control is passed on here because the field is cleared next.
        args.ControlEnlazado = myControlEnlazado
        ' Raised whether or not the id changed.
        RaiseEvent AsignacionCompletada(Me, args)

        ' Clearing the field also drops the WithEvents handler, so a later search needs
        ' ControlEnlazado assigned again, for example in a ClickBoton handler.
        myControlEnlazado = Nothing
    End Sub
    ''' <summary>
    ''' Opens the search without a real button click; ClickBoton handlers receive Nothing for both
    ''' arguments.
    ''' </summary>
    Public Overridable Sub PantallaBusqueda()
        uxbtnBuscar_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Converts the text to bytes with the ISO-8859-8 code page, reads them back as UTF-8, and
    ''' returns an empty string if either step throws.
    ''' </summary>
    Private Function QuitarTildes(ByVal cadena As String) As String
        Try
            Dim bytes() As Byte = System.Text.Encoding.GetEncoding("ISO-8859-8").GetBytes(cadena)
            Dim enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Return enc.GetString(bytes)
        Catch ex As System.Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Brackets each *, %, [ and ] so DataView LIKE treats them as literal characters; "a*b"
    ''' becomes "a[*]b".
    ''' </summary>
    Private Function EscaparLike(ByVal cadena As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In cadena
            If c = "*"c OrElse c = "%"c OrElse c = "["c OrElse c = "]"c Then
                sb.Append("[").Append(c).Append("]")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function
#End Region

#Region "Tipos"
    ''' <summary>
    ''' Event data for AsignacionCompletada, carrying the linked control that made the selection.
    ''' </summary>
    Public Class AsignacionCompletadaEventArgs : Inherits EventArgs
        Private myControlEnlazado As ControlUX.IRegistroSeleccionable
        Public Property ControlEnlazado() As ControlUX.IRegistroSeleccionable
            Get
                Return myControlEnlazado
            End Get
            Set(ByVal value As ControlUX.IRegistroSeleccionable)
                myControlEnlazado = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Governs when TextChanged requests data: once only, or each time the text length reaches the
    ''' threshold.
    ''' </summary>
    Public Enum TipoCargadoDatos
        TodoUnaVez
        SegunCaracteresEscritos
    End Enum
#End Region

End Class
