' A WinForms composite control that lets the user pick a record by typing into a filter text box
' or by opening a linked search form, and keeps the picked record's integer id in Valor. In search
' mode (Buscador), typed text reaches a threshold, then the control loads a DataTable, filters its
' DefaultView with a RowFilter, and shows the matches in a floating ListBoxI attached to the host
' form. Picking from the list, from the linked form through AsignacionCompletada, or through
' PonerValor stores the id and raises IdSeleccionadoCambiado. The flag bModificandoTexto must wrap
' every programmatic text change so that TextoCambiado does not treat it as typing and reset the
' id. Most TextBox settings are passed straight through to the inner uxtxtFiltro.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports Recursos.Comun
Imports Recursos.Comun.Datos

''' <summary>
''' Control que permite realizar búsquedas de registros.
''' </summary>
<DefaultEvent("ClickBoton")> _
<ToolboxItem(True)> _
Public Class LabelBuscar
    Inherits LabelBase

#Region "Eventos"
    ''' <summary>
    ''' Evento que se lanza cuando se selecciona un registro, la propiedad Valor toma el valor del código del registro seleccionado.
    ''' </summary>
    Public Event IdSeleccionadoCambiado(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Evento producido cuando se pulsa el botón de búsqueda cuando el control está asociado a un control de tipo IRegistroSeleccionable.
    ''' </summary>
    Public Event ClickBoton(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Evento que permite capturar si se ha pulsado una tecla especial para realizar una búsqueda (en el caso de Asistente es F4).
    ''' </summary>
    Public Event TeclaBuscarPulsada(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Evento producido cuando despliega los datos de búsqueda.
    ''' </summary>
    Public Event ListBoxDesplegado(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Evento producido cuando el control necesita cargar los datos de búsqueda.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' These events forward the inner filter text box's own events to the control's users, with the
    ''' text box as sender.
    ''' </summary>
    Public Event KeyPressTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyDownTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyUpTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event TextChangedTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LostFocusTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event GotFocusTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event ClickTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Evento producido cuando se selecciona un registro con el control enlazado.
    ''' </summary>
    Public Event AsignacionCompletada(sender As Object, e As AsignacionCompletadaEventArgs)

#End Region
#Region "Atributos"
    ''' <summary>
    ''' Declared WithEvents so that AsignacionCompletada from the linked search form is handled
    ''' here; setting it to Nothing unhooks that handler.
    ''' </summary>
    Private WithEvents myControlEnlazado As Recursos.Comun.ControlUX.IRegistroSeleccionable
    ''' <summary>
    ''' Id of the selected record; 0 means nothing is selected, which is why the nullable getters
    ''' and the link style treat 0 as empty.
    ''' </summary>
    Private iIdSeleccionado As Integer
    Private bBuscador As Boolean
    Private bBotonBuscarVisible As Boolean = True
    Private myDataTable As DataTable
    ''' <summary>
    ''' Minimum typed length that opens the match list and, in SegunCaracteresEscritos mode,
    ''' triggers a load.
    ''' </summary>
    Private iCaracteres As Integer = 3
    ''' <summary>
    ''' Working threshold that Enter can lower to the current text length for one search; reset to
    ''' iCaracteres on selection, on lost focus and when Caracteres is set.
    ''' </summary>
    Private iCaracteresEnter As Integer = 3
    Private iAltoListBox As Integer = 100
    Private iAnchoListBox As Integer = 0
    Private iTipoCargadoDatos As TipoCargadoDatos
    ''' <summary>
    ''' Set while the control writes the text box itself, so TextoCambiado skips filtering and does
    ''' not clear the id.
    ''' </summary>
    Private bModificandoTexto As Boolean
    Private bCargadoUnaVez As Boolean
    ''' <summary>
    ''' The form that hosts the floating list, found by walking up Parent; LostFocus uses it to turn
    ''' the mouse position into the list's coordinates.
    ''' </summary>
    Private myControl As Control
    Private bAnchoCompletoListBox As Boolean = False
    Private sNombreParametroFiltrado As String
    Private bEscrituraLibre As Boolean = False
    Private bMetodoBusquedaNuevo As Boolean
    ''' <summary>
    ''' Created in Cargar only in search mode, so every use of it checks for Nothing first.
    ''' </summary>
    Private WithEvents myListBox As ListBoxI
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroValor As String
    Private sMiembroMostrar As String
    Private sMiembroFiltrar As String
    Private bIgnorarAcentos As Boolean = False
    Private myGestorParametrosSelect As New Comun.Datos.MultiDataParametrosSelect
    Private sNombreCampoMostrar As String
    Private bSeleccionarTodoEnFoco As Boolean = True
    Private bAnchoTexto As Boolean
    Private bHabilitado As Boolean = True
    Private iIdSeleccionadoSecundario As Integer
    Private sMiembroValorSecundario As String
    Private bEstiloLink As Boolean = False
    Private bEstiloLinkModoVer As Boolean = True
    Private bLanzarClickBotonF4 As Boolean
    ''' <summary>
    ''' Rows picked in a multi-selection search form; cleared whenever the typed text no longer
    ''' matches a row.
    ''' </summary>
    Private myRegistrosSeleccionadosDataTable As DataTable
    ''' <summary>
    ''' Underlined or regular font made by ColorTexto; kept so the next call can dispose it.
    ''' </summary>
    Private myFuenteEstiloLink As Font

#End Region
#Region "Métodos públicos"
    ''' <summary>
    ''' Evento que devuelve el control de texto asociado.
    ''' </summary>
    <Description("Obtiene el control TextBox asociado."), Browsable(False)> _
    Public ReadOnly Property [TextBox]() As TextBoxI
        Get
            ' Gives callers direct access to the inner text box, so changes made through it bypass
            ' the wrappers below.
            Return Me.uxtxtFiltro
        End Get
    End Property
    ''' <summary>
    ''' Evento que devuelve el botón asociado.
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene el control Button asociado.")> _
    Public ReadOnly Property [Button]() As System.Windows.Forms.Button
        Get
            Return Me.uxbtnBuscar
        End Get
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el valor del código del registro seleccionado.
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene o establece el valor seleccionado."), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Valor() As Integer
        Get
            ' Reads the stored id directly; the setter below is the only path that also moves the
            ' focus and raises the change event.
            Return iIdSeleccionado
        End Get
        Set(ByVal value As Integer)
            ' Nothing happens when the value is unchanged, so setting the same id twice raises
            ' IdSeleccionadoCambiado only once.
            If iIdSeleccionado <> value Then
                iIdSeleccionado = value
                If Not iIdSeleccionado = 0 Then
                    ' While a record is selected the search button leaves the tab order, so Tab
                    ' goes from the text box to the next field.
                    Me.uxbtnBuscar.TabStop = False
                    If SeleccionarCampoSiguiente Then
                        ' SendKeys sends the Tab to whichever control has focus, so the move to
                        ' the next field only works while the focus is in this control's form.
                        SendKeys.Send("{TAB}")
                    End If
                Else
                    Me.uxbtnBuscar.TabStop = True
                End If
                ' Raised after the tab change and before ColorTexto, so handlers see the new id
                ' but the link style has not been updated yet.
                RaiseEvent IdSeleccionadoCambiado(Me, EventArgs.Empty)
                ColorTexto()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor secundario del registro seleccionado.
    ''' </summary>
    <Description("Obtiene o establece el valor secundario seleccionado."), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property ValorSecundario() As Integer
        Get
            Return iIdSeleccionadoSecundario
        End Get
        Set(ByVal value As Integer)
            ' Only recolours the text; unlike Valor it raises no event and does not touch the
            ' button's tab stop.
            If iIdSeleccionadoSecundario <> value Then
                iIdSeleccionadoSecundario = value
                ColorTexto()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el valor del control (para uso interno).
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Description("Obtiene el valor del control (para uso interno).")> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            ' The base class reads the value through this property; DetectarLostFocus treats its
            ' "0" string as an empty field.
            Return Valor
        End Get
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el valor del código del registro seleccionado. Devuelve un tipo Nullable(Of Integer).
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene el valor seleccionado con el tipo Nullable(Of Integer)."), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorNullableOfInteger() As Nullable(Of Integer)
        Get
            ' For example, id 0 with DevolverNulos True gives Nothing, with False it gives 0, and
            ' id 15 gives 15 in both cases.
            If iIdSeleccionado <> 0 Then
                Return iIdSeleccionado
            ElseIf DevolverNulos Then
                Return Nothing
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el valor del código del registro seleccionado. Devuelve un tipo Nullable(Of Byte).
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene el valor seleccionado con el tipo Nullable(Of Byte)."), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorNullableOfByte() As Nullable(Of Byte)
        Get
            If iIdSeleccionado <> 0 Then
                ' CByte throws an OverflowException for ids outside 0 to 255, so this getter only
                ' suits tables whose keys fit in a byte.
                Return CByte(iIdSeleccionado)
            ElseIf DevolverNulos Then
                Return Nothing
            Else
                Return CByte(0)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el control que se utilizará para seleccionar el valor.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el control que se utilizará para seleccionar el valor cuando el botón de buscar se encuentra visible.")> _
    Public Property ControlEnlazado() As Recursos.Comun.ControlUX.IRegistroSeleccionable
        Get
            Return Me.myControlEnlazado
        End Get
        Set(ByVal value As Recursos.Comun.ControlUX.IRegistroSeleccionable)
            ' The reference is cleared after each AsignacionCompletada, so a ClickBoton handler
            ' has to assign the form again before every search.
            Me.myControlEnlazado = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el control enlazado estará en modo buscador.
    ''' </summary>
    <Description("Obtiene o establece si el control actuará en modo buscador."), _
    DefaultValue(False), _
    Browsable(True)> _
    Public Property Buscador() As Boolean
        Get
            Return Me.bBuscador
        End Get
        Set(ByVal value As Boolean)
            ' Read only in Cargar, so changing it after the control has loaded does not create or
            ' remove the match list.
            Me.bBuscador = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el botón de buscar será visible.
    ''' </summary>
    <Description("Obtiene o establece la visibilidad del botón buscar."), _
    Browsable(True), _
    DefaultValue(True)> _
    Public Property BotonBuscarVisible() As Boolean
        Get
            Return Me.bBotonBuscarVisible
        End Get
        Set(ByVal value As Boolean)
            Me.bBotonBuscarVisible = value
            ' The text box is resized at once so that it fills the space the button frees or
            ' takes.
            AlternarVisiblilidadBotonBuscar()
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el DataTable que contendrá los datos de búsqueda.
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene o establece el objeto DataTable que contendrá los datos de búsqueda cuando el control actúa en modo buscador.")> _
    Public Property DataTable() As DataTable
        Get
            Return Me.myDataTable
        End Get
        Set(ByVal value As DataTable)
            Me.myDataTable = Nothing
            Me.myDataTable = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el número de caracteres para mostrar la lista de búsqueda.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el número de caracteres necesarios para mostrar la lista de coincidencias cuando el control actúa en modo buscador."), _
    DefaultValue(3)> _
    Public Property Caracteres() As Integer
        Get
            Return Me.iCaracteres
        End Get
        Set(ByVal value As Integer)
            ' Both thresholds are set together, so any Enter shortcut that is in effect ends when
            ' the threshold changes.
            Me.iCaracteres = value
            Me.iCaracteresEnter = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna la altura del ControlListBox que contendrá los datos de búsqueda.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece la altura del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador."), _
    DefaultValue(100)> _
    Public Property AltoListBox() As Integer
        Get
            Return Me.iAltoListBox
        End Get
        Set(ByVal value As Integer)
            Me.iAltoListBox = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el ancho del ControlListBox que contendrá los datos de búsqueda, si es 0 se pondrá el ancho del control asociado.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el ancho del control ListBox que mostrará las coincidencias cuando el control actúa en modo buscador, si es 0 se pondrá el ancho del control."), _
    DefaultValue(0)> _
    Public Property AnchoListBox() As Integer
        Get
            Return Me.iAnchoListBox
        End Get
        Set(ByVal value As Integer)
            ' 0 means the width is worked out from the control and from the text widths in
            ' TextoCambiado, not set to a fixed number.
            Me.iAnchoListBox = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el tipo de cargado de datos que se realizará.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el tipo de cargado de datos que se realizará. TodoUnaVez sólo lanzará el evento DatosNecesitados una vez, SegunCaracteresEscritos lanzará el evento DatosNecesitados en función de los caracteres escritos (con esta opción se recomienda filtrar en base de datos).")> _
    Public Property CargadoDatos() As TipoCargadoDatos
        Get
            Return Me.iTipoCargadoDatos
        End Get
        Set(ByVal value As TipoCargadoDatos)
            Me.iTipoCargadoDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna el valor que se muestra en la Caja de texto este.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Description("Obtiene o establece el valor de la caja de texto.")> _
    Public Property TextoTextBox() As String
        Get
            Return uxtxtFiltro.Text
        End Get
        Set(ByVal value As String)
            Me.uxtxtFiltro.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna el nombre del campo devuelto por la consulta que se utiliza para mostrar al usuario.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el nombre del campo devuelto por la consulta que se utiliza para mostrar los datos en el control.")> _
    Public Property NombreCampoMostrar() As String
        Get
            Return sNombreCampoMostrar
        End Get
        Set(ByVal value As String)
            ' PonerValor reads this column from the row it receives to fill the text box.
            sNombreCampoMostrar = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el control del ListBox ocupará todo el ancho del control.
    ''' </summary>
    <Description("Obtiene o establece si el ListBox ocupará todo el ancho del control."), _
    Browsable(True), _
    DefaultValue(False)> _
    Public Property AnchoCompletoListBox() As Boolean
        Get
            Return Me.bAnchoCompletoListBox
        End Get
        Set(ByVal value As Boolean)
            ' When True the list is placed at the text box's left edge and takes the control's
            ' width, or AnchoListBox when that is not 0.
            Me.bAnchoCompletoListBox = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna si el control del ListBox ocuparrá el ancho del texto más largo.
    ''' </summary>
    <Description("Obtiene o establece si el ListBox ocupará el ancho del texto más largo."), _
    Browsable(True), _
    DefaultValue(False)> _
    Public Property AnchoTexto() As Boolean
        Get
            Return Me.bAnchoTexto
        End Get
        Set(ByVal value As Boolean)
            ' When True, TextoCambiado measures every MiembroMostrar value and widens the list to
            ' fit the longest one.
            Me.bAnchoTexto = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna si el control permitirá escritura libre.
    ''' </summary>
    <Description("Obtiene o establece si se permitirá escribir libremente en el control."), _
    Browsable(True), _
    DefaultValue(False)> _
    Public Property EscrituraLibre() As Boolean
        Get
            Return Me.bEscrituraLibre
        End Get
        Set(ByVal value As Boolean)
            ' When False, leaving the text box with no selected id and a hidden list clears the
            ' typed text.
            Me.bEscrituraLibre = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Enlaces() As Comun.Datos.GestorEnlaces
        Get
            ' Both names are checked before anything is built, so reading Enlaces throws even when
            ' AutoGuardar is False.
            If sNombreCampo = String.Empty Then
                Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If
            Dim gEnlaces As New Comun.Datos.GestorEnlaces
            ' With AutoGuardar off an empty GestorEnlaces is returned, so nothing from this
            ' control is saved.
            If AutoGuardar Then

                ' An id of 0 is saved as DBNull, so "no selection" is stored as a database null
                ' and not as 0.
                If CInt(IsNullOrNothing(iIdSeleccionado, 0)) <> 0 Then
                    gEnlaces.Add(sNombreCampo, sNombreParametro).Valor = iIdSeleccionado
                Else
                    gEnlaces.Add(sNombreCampo, sNombreParametro).Valor = DBNull.Value
                End If
            End If
            Return gEnlaces
        End Get
    End Property
    ''' <summary>
    ''' Obtiene o establece si la búsqueda se realiza por palabras.
    ''' </summary>
    <Description("Obtiene o establece si la búsqueda se realiza por palabras."), _
    Browsable(True), _
    DefaultValue(False)> _
    Public Property MetodoBusquedaNuevo() As Boolean
        Get
            ' False builds one LIKE test on the whole text; True splits it on spaces and requires
            ' every word to appear, in any order.
            Return Me.bMetodoBusquedaNuevo
        End Get
        Set(ByVal value As Boolean)
            Me.bMetodoBusquedaNuevo = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el objeto DataTable que contendrá los registros seleccionados devueltos por el ControlEnlazado.
    ''' </summary>
    <Description("Obtiene o establece el objeto DataTable que contendrá los registros seleccionados devueltos por el ControlEnlazado."), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property RegistrosSeleccionadosDataTable() As DataTable
        Get
            Return myRegistrosSeleccionadosDataTable
        End Get
        Set(ByVal value As DataTable)
            ' Normally filled by the multi-selection search form in the assignment handler;
            ' TextoCambiado clears it when the text stops matching.
            myRegistrosSeleccionadosDataTable = value
        End Set
    End Property
#End Region
#Region "Métodos públicos heredados del uxtxtFiltro"
    ''' <summary>
    ''' Evento que captura/asigna si el control permitirá la modificación de sus datos por parte del usuario.
    ''' </summary>
    <DefaultValue(False)> _
    <Category("Varios (TextBox)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece si el usuario podrá modificar los datos del control.")> _
    Public Property Bloqueado() As Boolean
        Get
            ' Passed straight through, so Habilitado and Cargar, which also set the inner
            ' Bloqueado, can overwrite this value.
            Return uxtxtFiltro.Bloqueado
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.Bloqueado = value
        End Set
    End Property


    ''' <summary>
    ''' Evento que captura/asigna el tipo de datos que serán válidos en el control.
    ''' </summary>
    <Category("Varios (TextBox)")> _
         <Browsable(True)> _
         <Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control.")> _
    Public Property TipoDatosValidacion() As Recursos.TextBoxI.TipoDatos
        Get
            Return uxtxtFiltro.TipoDatosValidacion
        End Get
        Set(ByVal value As Recursos.TextBoxI.TipoDatos)
            ' Alignment and ForzarCero are set again for each known type: numbers are
            ' right-aligned and forced to zero, text types are left-aligned and not.
            uxtxtFiltro.TipoDatosValidacion = value

            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
                Case TextBoxI.TipoDatos.Entero
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TextBoxI.TipoDatos.Real
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TextBoxI.TipoDatos.Dni
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
                Case TextBoxI.TipoDatos.TarjetaResidencia
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
            End Select

        End Set
    End Property


    ''' <summary>
    ''' Evento que captura/asigna el número de decimales del control.
    ''' </summary>
    <Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real."), _
         Browsable(True), _
         Category("Varios (TextBox)"), _
         DefaultValue(2)> _
    Public Property Decimales() As Integer
        Get
            Return uxtxtFiltro.Decimales
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.Decimales = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el valor mínimo a validar cuando el tipo de validación del control es entero o real.
    ''' </summary>
    <Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real."), _
        Browsable(True), _
        Category("Varios (TextBox)"), _
        DefaultValue(-2147483647)> _
    Public Property ValorMinimo() As Integer
        Get
            Return uxtxtFiltro.ValorMinimo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMinimo = value
        End Set
    End Property


    ''' <summary>
    ''' Evento que captura/asigna el valor máximo a validar cuando el tipo de validación del control es entero o real.
    ''' </summary>
    <Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real."), _
        Browsable(True), _
        DefaultValue(Int32.MaxValue), _
    Category("Varios (TextBox)")> _
    Public Property ValorMaximo() As Integer
        Get
            Return uxtxtFiltro.ValorMaximo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMaximo = value
        End Set
    End Property


    ''' <summary>
    ''' Evento que captura/asigna el color de fondo cuando el control adquiere el foco.
    ''' </summary>
    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), _
         Category("Varios (TextBox)"), _
         Browsable(True)> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            Return uxtxtFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxtxtFiltro.ColorFoco = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el control cambiará el color del foco cuando adquiera el foco.
    ''' </summary>
    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), _
     Category("Varios (TextBox)"), _
     Browsable(True), DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxtxtFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna que cuando el control queda vacío se le pondrá el 0 para que tenga un valor numérico válido.
    ''' </summary>
    <Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero."), _
          Browsable(True), _
          Category("Varios (TextBox)"), _
        DefaultValue(False)> _
    Public Property ForzarCero() As Boolean
        Get
            Return uxtxtFiltro.ForzarCero
        End Get
        Set(ByVal value As Boolean)
            ' The value given is not used; whether zero is forced depends only on the validation
            ' type, and for Entero an empty Text becomes "0".
            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    uxtxtFiltro.ForzarCero = False
                    ' For Caracter a leftover "0" from an earlier numeric setting is cleared, so
                    ' the field shows as empty.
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

    ''' <summary>
    ''' Evento que captura/asigna la alineación del texto.
    ''' </summary>
    <Browsable(True), _
         Description("Obtiene o establece cómo se alinea el texto en un control System.Windows.Forms.TextBox."), _
         Category("Varios (TextBox)")> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return uxtxtFiltro.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            uxtxtFiltro.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna cómo se transforman los caracteres durante la entrada de datos.
    ''' </summary>
    <Browsable(True), _
      Description("Obtiene o establece si el control System.Windows.Forms.TextBox modifica la condición de mayúscula o minúscula de los caracteres a medida que se escriben."), _
    Category("Varios (TextBox)")> _
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return uxtxtFiltro.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            uxtxtFiltro.CharacterCasing = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto.
    ''' </summary>
    <Browsable(True)> _
    <Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto.")> _
    <DefaultValue(32767)> _
    <Category("Varios (TextBox)")> _
    Public Property MaxLength() As Integer
        Get
            Return uxtxtFiltro.MaxLength
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna si el control acepta los retornos de carro.
    ''' </summary>
    <Description("Obtiene o establece si el cuadro de texto admite la tecla 'ENTRAR' como salto de línea."), _
    DefaultValue(False)> _
    <Category("Varios (TextBox)")> _
    <Browsable(True)> _
    Public Property AcceptsReturn() As Boolean
        Get
            Return uxtxtFiltro.AcceptsReturn
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.AcceptsReturn = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si al adquirir el foco se selecciona todo el texto.
    ''' </summary>
    <Browsable(True), _
    Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco."), _
         Category("Varios (TextBox)"), _
         DefaultValue(True)> _
    Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            ' The getter also pushes the stored setting into the text box, which keeps the two in
            ' step even if the text box was changed directly.
            uxtxtFiltro.SeleccionarTodoEnFoco = bSeleccionarTodoEnFoco
            Return bSeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarTodoEnFoco = value
            uxtxtFiltro.SeleccionarTodoEnFoco = value
        End Set
    End Property
#End Region
#Region "Métodos públicos heredados del asistente"
    ''' <summary>
    ''' Evento que captura/asigna si el control cargará los datos automáticamente.
    ''' </summary>
    <Description("Obtiene o establece si el control cargará los datos automáticamente."), _
        Browsable(True), _
      Category("Varios (acceso a datos)"), _
      DefaultValue(False)> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return Me.bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            ' When True, TextoCambiado calls CargaDatos itself; when False it raises
            ' DatosNecesitados so the host can fill DataTable.
            Me.bAutoCargarDatos = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el procedimiento Select del control.
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos."), _
    Category("Varios (acceso a datos)")> _
    Public Property ProcSelect() As String
        Get
            Return Me.sProcSelect
        End Get
        Set(ByVal value As String)
            ' CargaDatos needs this to be non-empty, and also needs GLOBAL_Conexion; otherwise it
            ' logs an error and no data is loaded.
            Me.sProcSelect = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el miembro de la consulta que guarda el identificador de los registros.
    ''' </summary>
    <Category("Varios (acceso a datos)"), _
    Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el primer campo de la consulta por defecto."), _
    Browsable(True)> _
    Public Property MiembroValor() As String
        Get
            Return Me.sMiembroValor
        End Get
        Set(ByVal value As String)
            ' Empty means column 0 of the loaded table is used as the list's ValueMember.
            Me.sMiembroValor = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el miembro de la consulta que guarda un segundo identificador de los registros.
    ''' </summary>
    <Browsable(True), _
        Description("Obtiene o establece el nombre del miembro que se usa para obtener un segundo identificador de los datos de búsqueda cuando el control actúa en modo buscador. "), _
    Category("Varios (acceso a datos)")> _
    Public Property MiembroValorSecundario() As String
        Get
            Return sMiembroValorSecundario
        End Get
        Set(ByVal value As String)
            ' When set, a list selection also reads this column into ValorSecundario; null becomes
            ' 0.
            sMiembroValorSecundario = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el miembro de la consulta que se ha de usar para presentar los registros de búsqueda.
    ''' </summary>
    <Category("Varios (acceso a datos)"), _
    Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos de búsqueda cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará el segundo campo de la consulta por defecto."), _
    Browsable(True)> _
    Public Property MiembroMostrar() As String
        Get
            Return Me.sMiembroMostrar
        End Get
        Set(ByVal value As String)
            ' Empty means column 1 of the loaded table is displayed, and that column is also used
            ' for the exact-match check that keeps the id.
            Me.sMiembroMostrar = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el miembro de la consulta que se usará internamente para filtrar a medida que se escriben los datos.
    ''' </summary>
    <Category("Varios (acceso a datos)"), _
    Description("Obtiene o establece el nombre del campo que se usa para filtrar internamente cuando el control actúa en modo buscador. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar."), _
    Browsable(True)> _
    Public Property MiembroFiltrar() As String
        Get
            Return Me.sMiembroFiltrar
        End Get
        Set(ByVal value As String)
            ' The filter column falls back from this to MiembroMostrar and then to column 1.
            Me.sMiembroFiltrar = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si se ignoran los acentos al filtrar.
    ''' </summary>
    <Browsable(True), _
    Category("Varios (acceso a datos)"), _
    Description("Obtiene o establece si se ignoran los acentos al filtrar. Si no se cubre esta propiedad se utilizará la propiedad MiembroMostrar.")> _
    Public Property IgnorarAcentos() As Boolean
        Get
            Return Me.bIgnorarAcentos
        End Get
        Set(ByVal value As Boolean)
            ' When True, TextoCambiado adds a helper column with processed text and filters on it
            ' rather than on the chosen column.
            Me.bIgnorarAcentos = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna la colección de gestores de parámetros del control.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Browsable(True), _
    Description("Colección de parámetros del procedimiento Select."), _
    Category("Varios (acceso a datos)")> _
    Public Property ParametrosSelect() As Recursos.Comun.Datos.MultiDataParametrosSelect
        Get
            Return Me.myGestorParametrosSelect
        End Get
        Set(ByVal value As Recursos.Comun.Datos.MultiDataParametrosSelect)
            ' CargaDatos clones these parameters on every load, so adding the filter parameter
            ' never changes this collection.
            Me.myGestorParametrosSelect = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna el nombre de parámetro que se utilizará para filtrar cuando el control esté en modo buscador.
    ''' </summary>
    <Browsable(True), _
    Category("Varios (acceso a datos)"), _
    Description("Obtiene o establece el nombre de parámetro que se utilizará para filtrar los datos cuando el control actúa en modo buscador y que se enviará al procedimiento Select.")> _
    Public Property NombreParametroFiltrado() As String
        Get
            Return Me.sNombreParametroFiltrado
        End Get
        Set(ByVal value As String)
            ' In SegunCaracteresEscritos mode, CargaDatos sends the current text under this
            ' parameter name.
            Me.sNombreParametroFiltrado = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Evento que captura/asigna si el control permitirá la modificación de sus datos por parte del usuario.
    ''' </summary>
       <Browsable(True), _
      Description("Obtiene o establece si se permitirá escribir libremente en el control."), _
     DefaultValue(False)> _
       Public Property Habilitado() As Boolean
        Get
            Return bHabilitado
        End Get
        Set(ByVal value As Boolean)
            ' Disabling blocks both ways of choosing: the search button is disabled and the text
            ' box is locked.
            Me.bHabilitado = value
            Me.uxbtnBuscar.Enabled = value
            Me.uxtxtFiltro.Bloqueado = Not value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el el estilo del texto cambiar a link
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece si se activara la visualización estilo link."), _
    DefaultValue(False)> _
    Public Property EstiloLink() As Boolean
        Get
            Return bEstiloLink
        End Get
        Set(ByVal value As Boolean)
            ' Only read by the mouse handlers and ColorTexto; setting it does not restyle the
            ' current text until the next id change.
            bEstiloLink = value
        End Set
    End Property
    ''' <summary>
    ''' Evento que captura/asigna si el formulario link se abre en modo modificar o en modo ver.
    ''' </summary>
    <Description("Obtiene o establece si el formulario del modo link se abre en modo ver o modo modificar(si es false)."), _
    DefaultValue(True), _
    Browsable(True)> _
    Public Property EstiloLinkModoVer() As Boolean
        Get
            Return bEstiloLinkModoVer
        End Get
        Set(ByVal value As Boolean)
            ' Passed to the opened form's ModoVer in Link.
            bEstiloLinkModoVer = value
        End Set
    End Property

    Private _SeleccionarCampoSiguiente As Boolean
    <Browsable(True), _
   Description("Obtiene o establece si al seleccionar se pasa al siguiente campo."), _
   DefaultValue(False)> _
    Public Property SeleccionarCampoSiguiente() As Boolean
        Get
            Return _SeleccionarCampoSiguiente
        End Get
        Set(ByVal value As Boolean)
            ' Read by every selection path (Valor, list click, linked form), each sending a Tab
            ' when a non-zero id is chosen.
            _SeleccionarCampoSiguiente = value
        End Set
    End Property

    ''' <summary>
    ''' Evento que captura/asigna si se lanza click botón f4
    ''' </summary>
    <Browsable(True), _
    Description("Obtiene o establece si al pulsar el botón F4 se lanzará el click del botón de buscar."), _
    DefaultValue(False)> _
    Public Property LanzarClickBotonF4() As Boolean
        Get
            Return bLanzarClickBotonF4
        End Get
        Set(ByVal value As Boolean)
            ' Cargar forces this to True when GLOBAL_IdAplicacion is 2, whatever the designer set.
            bLanzarClickBotonF4 = value

        End Set
    End Property

    Private _ParametrosCambiados As Boolean
    <Description("Obtiene o establece si se ha cambiado algún parametros."), _
    DefaultValue(False)> _
        <Browsable(False)> _
    Public Property ParametrosCambiados() As Boolean
        Get
            Return _ParametrosCambiados
        End Get
        Set(ByVal value As Boolean)
            ' A plain flag for users of the control; nothing in this class reads or sets it.
            _ParametrosCambiados = value

        End Set
    End Property

#Region "Métodos protegidos"
    ''' <summary>
    ''' Carga del control.
    ''' </summary>
    Protected Overrides Sub Cargar()
        ' The button image is looked up in the global resource manager under the button's Tag
        ' text.
        uxbtnBuscar.Image = CType(GLOBAL_ResourceManager.GetObject(CStr(uxbtnBuscar.Tag)), Drawing.Image)
        ' The list exists only in search mode; outside it the text box is locked, so the value can
        ' only come from the button, PonerValor or Valor.
        If bBuscador Then
            myListBox = New ListBoxI
            uxtxtFiltro.Bloqueado = False
        Else
            myListBox = Nothing
            uxtxtFiltro.Bloqueado = True
        End If
        ' This overrides the designer values for the F4 and text width settings.
        If GLOBAL_IdAplicacion = 2 Then
            bLanzarClickBotonF4 = True
            bAnchoTexto = True
        End If
        ' Applied last so the text box width matches the final BotonBuscarVisible value.
        AlternarVisiblilidadBotonBuscar()
    End Sub

#End Region
#Region "Métodos privados"
    ''' <summary>
    ''' ClickBoton is raised first so a handler can assign ControlEnlazado just before the linked
    ''' form is shown; with no linked control nothing opens.
    ''' </summary>
    Private Sub uxbtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnBuscar.Click

        RaiseEvent ClickBoton(sender, e)
        If Not myControlEnlazado Is Nothing Then


            ' Puts the linked form into selection mode, so that choosing a record ends in
            ' AsignacionCompletada.
            myControlEnlazado.ModoSeleccion = True


            ' myForm is filled lazily by CogerFormulario, which the base class provides.
            If Me.myForm Is Nothing Then
                CogerFormulario()
            End If

            ' With no host form the search form opens as an MDI child of the main window.
            If myForm Is Nothing Then

                myControlEnlazado.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myControlEnlazado.Show()

            ElseIf myForm.MdiParent Is Nothing Then

                ' A host form that is not an MDI child gets a modal search form, and its
                ' modification forms open as modal too.
                myControlEnlazado.AbrirFormulariosModificacionComoModales = True
                myControlEnlazado.ShowDialog()
            Else
                ' An MDI child host gets the search form as another MDI child of the main window,
                ' not as a modal dialog.
                myControlEnlazado.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myControlEnlazado.Show()
            End If

        End If
    End Sub
    Private Sub uxtxtFiltro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.Click
        RaiseEvent ClickTextBox(sender, e)
    End Sub
    Private Sub uxtxtFiltro_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.GotFocus

        RaiseEvent GotFocusTextBox(sender, e)
    End Sub

    ''' <summary>
    ''' In link style only a click inside the drawn width of the text opens the record, so clicking
    ''' the empty part of the box only edits.
    ''' </summary>
    Private Sub uxtxtFiltro_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxtxtFiltro.MouseClick

        If Not bEstiloLink Then
            Exit Sub
        End If
        Using g As Graphics = uxtxtFiltro.CreateGraphics
            ' MeasureString gives the width of the whole text in the current font; the click's X
            ' is compared with it.
            If e.Location.X < g.MeasureString(uxtxtFiltro.Text, uxtxtFiltro.Font).Width Then
                Link(sender, e)
            End If
        End Using
    End Sub
    Private Sub uxtxtFiltro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.DoubleClick
        If Not bEstiloLink Then
            Exit Sub
        End If
        ' A double click opens the record wherever it lands in the box, unlike the single click
        ' above.
        Link(sender, e)
    End Sub

    Private Sub uxtxtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyDown

        ' Down and Up move the list selection while the focus stays in the text box;
        ' SuppressKeyPress stops the caret from moving as well.
        If e.KeyCode = Keys.Down AndAlso Not myListBox Is Nothing AndAlso myListBox.Visible AndAlso myListBox.Items.Count - 1 > myListBox.SelectedIndex Then
            myListBox.SelectedIndex = myListBox.SelectedIndex + 1
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.Up AndAlso Not myListBox Is Nothing AndAlso myListBox.Visible AndAlso myListBox.SelectedIndex > 0 Then
            myListBox.SelectedIndex = myListBox.SelectedIndex - 1
            e.SuppressKeyPress = True
        End If
        ' Enter with a highlighted row, or Tab at any time, commits through myListBox_Click; with
        ' no row selected that only hides the list and refocuses the box.
        If Not myListBox Is Nothing AndAlso (e.KeyCode = Keys.Enter AndAlso myListBox.Visible AndAlso Not myListBox.SelectedIndex = -1 OrElse e.KeyCode = Keys.Tab) Then
            e.SuppressKeyPress = True
            myListBox_Click(Me, EventArgs.Empty)
        End If
        ' Enter below the threshold lowers it to the current length and runs the search now; for
        ' example, with Caracteres 3 and "ab" typed, iCaracteresEnter becomes 2 and the list opens
        ' on two characters.
        If e.KeyCode = Keys.Enter AndAlso uxtxtFiltro.Text.Length < iCaracteres AndAlso uxtxtFiltro.Text.Length > 0 Then
            e.SuppressKeyPress = True
            iCaracteresEnter = uxtxtFiltro.Text.Length
            uxtxtFiltro_TextChanged(Me, EventArgs.Empty)
        End If
        ' F4 opens the search screen only when LanzarClickBotonF4 is set, but TeclaBuscarPulsada
        ' is raised in every case.
        If e.KeyCode = Keys.F4 Then
            If bLanzarClickBotonF4 Then
                PantallaBusqueda()
            End If
            RaiseEvent TeclaBuscarPulsada(sender, e)
        End If
        ' KeyDownTextBox is raised after the internal handling, so its handlers see
        ' SuppressKeyPress already set.
        RaiseEvent KeyDownTextBox(sender, e)
    End Sub


    Private Sub uxtxtFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.LostFocus

        ' The list is hidden unless the mouse is over it; this lets a click on the list still
        ' reach myListBox_Click after the text box loses focus.
        If Not myListBox Is Nothing AndAlso Not myControl Is Nothing Then
            Dim controlBounds As Rectangle = myListBox.Bounds
            If Not controlBounds.Contains(myControl.PointToClient(MousePosition)) Then

                myListBox.Visible = False
            End If
        End If
        ' Without free writing, leaving with no id and a closed list clears the text, so text and
        ' id cannot disagree.
        If Valor = 0 AndAlso Not myListBox Is Nothing AndAlso myListBox.Visible = False AndAlso Not bEscrituraLibre Then
            uxtxtFiltro.Text = String.Empty
        End If

        ' Ends any Enter shortcut, so the next search needs the full Caracteres again.
        iCaracteresEnter = iCaracteres
        RaiseEvent LostFocusTextBox(sender, e)
    End Sub
    Private Sub uxtxtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.TextChanged
        TextoCambiado(sender, e)
    End Sub

    ''' <summary>
    ''' Public so that code outside this control can rerun the filter for the current text; KeyDown
    ''' calls it with Me as sender.
    ''' </summary>
    Public Sub TextoCambiado(ByVal sender As Object, ByVal e As System.EventArgs)


        RaiseEvent TextChangedTextBox(sender, e)

        If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos Then
            ' In SegunCaracteresEscritos mode the cached table belongs to one typed prefix, so
            ' dropping below the threshold throws it away and the next keystroke that reaches the
            ' threshold queries again.
            If uxtxtFiltro.Text.Length < iCaracteres Or uxtxtFiltro.Text.Length < iCaracteresEnter Then
                myDataTable = Nothing

            End If
        End If
        If bModificandoTexto = False Then
            If bBuscador Then
                ' The list opens when the text reaches either threshold; after Enter lowered
                ' iCaracteresEnter the shorter length is enough.
                If uxtxtFiltro.Text.Length >= iCaracteresEnter OrElse uxtxtFiltro.Text.Length >= iCaracteres Then
                    ' Programmatic text changes while the box is unfocused do not load data or
                    ' open the list, but still run the id check below.
                    If uxtxtFiltro.Focused Then


                        RaiseEvent ListBoxDesplegado(Me, EventArgs.Empty)

                        Select Case iTipoCargadoDatos
                            Case TipoCargadoDatos.TodoUnaVez
                                ' Runs once: CargaDatos or the DatosNecesitados handler must leave
                                ' the rows in myDataTable, or the list stays empty from then on.
                                If Not bCargadoUnaVez Then
                                    If bAutoCargarDatos Then
                                        CargaDatos()

                                    Else

                                        RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
                                    End If
                                    bCargadoUnaVez = True
                                End If
                            Case TipoCargadoDatos.SegunCaracteresEscritos
                                ' A load happens only at exactly the threshold length; for
                                ' example, with threshold 3 typing "abc" loads, and "abcd" only
                                ' filters the rows already loaded.
                                If uxtxtFiltro.Text.Length = iCaracteresEnter OrElse uxtxtFiltro.Text.Length = iCaracteres Then
                                    If myDataTable Is Nothing Then

                                        If bAutoCargarDatos Then
                                            CargaDatos()

                                        Else

                                            RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
                                        End If
                                    End If

                                End If
                        End Select

                        ' Filtering needs a loaded table with columns and a list; column 1 must
                        ' exist whenever MiembroMostrar or MiembroFiltrar is empty.
                        If Not myDataTable Is Nothing AndAlso myDataTable.Columns.Count > 0 AndAlso Not myListBox Is Nothing Then

                            If bIgnorarAcentos Then
                                ' The helper column is added once and refilled on each keystroke,
                                ' so rows added to the table later are covered too.
                                If Not myDataTable.Columns.Contains("ColumnaFiltrarIgnorarAcentos") Then
                                    myDataTable.Columns.Add("ColumnaFiltrarIgnorarAcentos")
                                End If
                                For Each fila As DataRow In myDataTable.Rows
                                    ' Each row's filter value goes through QuitarTildes, with
                                    ' nulls treated as empty; the column is picked from
                                    ' MiembroFiltrar, then MiembroMostrar, then column 1.
                                    fila.Item("ColumnaFiltrarIgnorarAcentos") = QuitarTildes(CStr(IsNullOrNothing(fila.Item(CStr(IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar))), "")))
                                Next
                            End If

                            ' * and % are LIKE wildcards in a RowFilter, so they become spaces,
                            ' and [ and ] are bracket-escaped so they match literally.
                            Dim sTextoBuscar As String = EscaparCorchetes(Replace(Replace(uxtxtFiltro.Text, "*", " "), "%", " "))

                            If Not bMetodoBusquedaNuevo Then
                                'La forma de búsqueda normal es:
                                sTextoBuscar = Replace(sTextoBuscar, "'", String.Empty)
                                If Not bIgnorarAcentos Then
                                    ' For example, MiembroFiltrar "Nombre" and typed "san" give
                                    ' the filter: Nombre LIKE '%san%'.
                                    myDataTable.DefaultView.RowFilter = CStr(IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar)) & " LIKE '%" & sTextoBuscar & "%'"
                                Else
                                    myDataTable.DefaultView.RowFilter = "ColumnaFiltrarIgnorarAcentos LIKE '%" & QuitarTildes(sTextoBuscar) & "%'"
                                End If
                            Else

                                'Añadido 08/01/2010, si no se desean buscar por palabras se dejaría esta opción a false 
                                ' Antes el buscar Sabadell, solo contemplaba los registros que en su campo de descripción empezara por Sabadell, con el Truco, cualquier registro que contenga Sabadell.

                                Dim sCadena As String = String.Empty
                                ' Quotes would close the filter string, so here they become word
                                ' separators; the old method drops them instead.
                                sTextoBuscar = Replace(sTextoBuscar, "'", " ")
                                Dim sFiltroLike As String
                                If Not bIgnorarAcentos Then
                                    sFiltroLike = CStr(IIf(String.IsNullOrEmpty(sMiembroFiltrar), IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar), sMiembroFiltrar)) & " LIKE '%"
                                Else
                                    sFiltroLike = "ColumnaFiltrarIgnorarAcentos LIKE '%"
                                End If

                                ' Each non-blank word adds one LIKE test joined with AND; for "san
                                ' jose" the result is Nombre LIKE '%san%' AND Nombre LIKE
                                ' '%jose%'.
                                For Each sSubCadena As String In Split(sTextoBuscar, " ")
                                    sSubCadena = CStr(IIf(bIgnorarAcentos, QuitarTildes(sSubCadena.Trim()), sSubCadena.Trim()))
                                    If sSubCadena <> String.Empty Then
                                        sCadena &= sFiltroLike & sSubCadena & "%' AND "
                                    End If

                                Next
                                If sCadena <> String.Empty Then
                                    ' Removes the trailing " AND " (five characters) left after
                                    ' the last word; text made only of spaces leaves an empty
                                    ' filter, which matches all rows.
                                    sCadena = Strings.Left(sCadena, sCadena.Length - 5)
                                End If

                                myDataTable.DefaultView.RowFilter = sCadena
                            End If


                            ' Clearing the source first makes the list rebind; ToTable gives the
                            ' list a separate table holding only the filtered rows.
                            myListBox.DataSource = Nothing
                            myListBox.DataSource = myDataTable.DefaultView.ToTable
                            ' Display falls back to column 1 and value to column 0, the same
                            ' defaults the filter and the exact-match check use.
                            myListBox.DisplayMember = CStr(IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar))
                            myListBox.ValueMember = CStr(IIf(String.IsNullOrEmpty(sMiembroValor), myDataTable.Columns(0).ColumnName, sMiembroValor))
                        End If

                        ' AnchoTextoMasLargo stays 0 unless AnchoTexto is on, and then the width
                        ' rules below pick the fixed or control width.
                        Dim iAnchoTexto, AnchoTextoMasLargo As Single

                        AnchoTextoMasLargo = 0

                        ' The width is measured in the control's font and taken from the list's
                        ' own table, so only the rows that passed the filter count.
                        If bAnchoTexto AndAlso Not myListBox.DataSource Is Nothing AndAlso Not IsNullOrNothing(MiembroMostrar) Then
                            Using g As Graphics = Me.CreateGraphics
                                For i As Integer = 0 To CType(myListBox.DataSource, System.Data.DataTable).Rows.Count - 1
                                    iAnchoTexto = g.MeasureString(CogeTextoSinNulos(CType(myListBox.DataSource, System.Data.DataTable).Rows(i).Item(MiembroMostrar)), Me.Font).Width
                                    If AnchoTextoMasLargo < iAnchoTexto Then AnchoTextoMasLargo = iAnchoTexto
                                Next
                            End Using
                        End If

                        ' This branch resizes a list that is already open as the matches change;
                        ' the first sizing happens in the positioning block below.
                        If Not myListBox Is Nothing AndAlso myListBox.Visible = True AndAlso bAnchoCompletoListBox = False Then
                            ' The width left of the text box, for example: control 300, text box
                            ' 180 and visible button 20 give 100.
                            Dim iLadoDercho As Integer = Me.Width - uxtxtFiltro.Width - CInt(IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0))
                            ' With no fixed width and text that fits, the list spans from the text
                            ' box to the control's right edge, for example 300 − 0 − 100 = 200.
                            If iAnchoListBox = 0 And AnchoTextoMasLargo < Me.Width - uxtxtFiltro.Left - iLadoDercho Then
                                myListBox.Width = Me.Width - uxtxtFiltro.Left - iLadoDercho
                            Else
                                Dim iAnchoDerecha As Single
                                If Not myListBox.Parent Is Nothing Then
                                    ' The space from the list's left edge to its parent's right
                                    ' edge, minus 17 pixels, limits how wide long texts can make
                                    ' the list.
                                    iAnchoDerecha = myListBox.Parent.Width - myListBox.Left - 17
                                End If
                                ' A fixed AnchoListBox wider than the longest text wins; a longer
                                ' text is capped at the space to the right, otherwise the list
                                ' takes the text width.
                                If AnchoTextoMasLargo < iAnchoListBox Then
                                    myListBox.Width = iAnchoListBox

                                ElseIf iAnchoDerecha < AnchoTextoMasLargo Then
                                    myListBox.Width = CInt(iAnchoDerecha)
                                Else
                                    myListBox.Width = CInt(AnchoTextoMasLargo)
                                End If


                            End If
                        End If
                        If Not myListBox Is Nothing AndAlso myListBox.Visible = False Then
                            myListBox.SuspendLayout()
                            ' The list is added to the host form, not to this control, so it can
                            ' extend past the control's bounds; parent offsets are added up on the
                            ' way.
                            myControl = Me.Parent
                            Dim LeftTotal, TopTotal As Integer
                            Dim esForm As Boolean = False
                            ' The loop assumes some ancestor is a Form; each step adds one
                            ' container's Left and Top to get the control's position on the form.
                            Do While esForm = False
                                Dim myForm As Form = TryCast(myControl, Form)
                                If myForm Is Nothing Then
                                    LeftTotal += myControl.Left
                                    TopTotal += myControl.Top
                                    myControl = myControl.Parent
                                    esForm = False
                                Else
                                    esForm = True
                                End If
                            Loop
                            ' Adding the same list again moves it to this form's controls; after
                            ' that myControl holds the form that LostFocus uses.
                            myControl.Controls.Add(myListBox)
                            If bAnchoCompletoListBox = False Then
                                Dim iLadoDercho As Integer = Me.Width - uxtxtFiltro.Width - CInt(IIf(bBotonBuscarVisible, uxbtnBuscar.Width, 0))
                                ' The list's left edge lines up with the text box inside the
                                ' control, offset by the width to its left.
                                myListBox.Left = LeftTotal + iLadoDercho + Me.Left + uxtxtFiltro.Left
                                If iAnchoListBox = 0 And AnchoTextoMasLargo < Me.Width - uxtxtFiltro.Left - iLadoDercho Then
                                    myListBox.Width = Me.Width - uxtxtFiltro.Left - iLadoDercho
                                Else
                                    Dim iAnchoDerecha As Single
                                    If Not myListBox.Parent Is Nothing Then
                                        iAnchoDerecha = myListBox.Parent.Width - myListBox.Left - 17
                                    End If
                                    If AnchoTextoMasLargo < iAnchoListBox Then
                                        myListBox.Width = iAnchoListBox

                                    ElseIf iAnchoDerecha < AnchoTextoMasLargo Then
                                        myListBox.Width = CInt(iAnchoDerecha)
                                    Else
                                        myListBox.Width = CInt(AnchoTextoMasLargo)
                                    End If

                                End If
                            Else
                                myListBox.Left = LeftTotal + Me.Left + uxtxtFiltro.Left
                                If iAnchoListBox = 0 Then
                                    myListBox.Width = Me.Width - uxtxtFiltro.Left
                                Else
                                    myListBox.Width = iAnchoListBox
                                End If
                            End If
                            ' If the list would pass the form's bottom (with 30 pixels to spare)
                            ' and fits above, it opens above the control; this test uses the
                            ' list's height at that moment, before the next line sets it.
                            If TopTotal + Me.Top + Me.Height + myListBox.Height + 30 > myControl.Height And TopTotal + Me.Top - myListBox.Height > 0 Then
                                myListBox.Top = TopTotal + Me.Top - myListBox.Height
                            Else
                                myListBox.Top = TopTotal + Me.Top + Me.Height
                            End If

                            myListBox.Height = iAltoListBox
                            ' The list becomes visible only if the filter left at least one row;
                            ' BringToFront keeps it above the form's other controls.
                            If Not myListBox.DataSource Is Nothing AndAlso CType(myListBox.DataSource, System.Data.DataTable).Rows.Count > 0 Then
                                myListBox.Visible = True
                            End If
                            myListBox.BringToFront()
                            myListBox.ResumeLayout()
                        End If
                    End If
                End If
                If Not myListBox Is Nothing Then
                    ' Closes the list once the text is below the working threshold or no match is
                    ' left, also when the box has no focus.
                    If uxtxtFiltro.Text.Length < iCaracteresEnter OrElse myListBox.Items.Count = 0 Then

                        myListBox.Visible = False

                    End If
                End If

                ' The id stays only while the text equals some row's display value; for example, a
                ' picked "Madrid" changed to "Madri" clears the id.
                Dim bEncontrado As Boolean
                If Not myDataTable Is Nothing Then
                    For Each filaSel As DataRow In myDataTable.Rows
                        ' Deleted rows are skipped because reading their fields would throw; nulls
                        ' compare as empty text.
                        If filaSel.RowState <> DataRowState.Deleted AndAlso uxtxtFiltro.Text = CogeTextoSinNulos(filaSel.Item(CStr(IIf(String.IsNullOrEmpty(sMiembroMostrar), myDataTable.Columns(1).ColumnName, sMiembroMostrar)))) Then
                            bEncontrado = True
                            Exit For
                        End If

                    Next
                End If

                ' The fields are cleared directly and not through Valor, so no Tab is sent, but
                ' IdSeleccionadoCambiado is still raised.
                If bEncontrado = False AndAlso iIdSeleccionado <> 0 Then
                    iIdSeleccionado = 0
                    iIdSeleccionadoSecundario = 0
                    myRegistrosSeleccionadosDataTable = Nothing

                    Me.uxbtnBuscar.TabStop = True
                    RaiseEvent IdSeleccionadoCambiado(Me, EventArgs.Empty)
                    ColorTexto()
                End If
            End If

        End If
    End Sub
    Private Sub uxtxtFiltro_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles uxtxtFiltro.KeyPress

        RaiseEvent KeyPressTextBox(sender, e)
    End Sub
    Private Sub uxtxtFiltro_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyUp

        RaiseEvent KeyUpTextBox(sender, e)
    End Sub

    ''' <summary>
    ''' Called for a mouse click and also directly from the text box's and list's key handlers, so
    ''' it may run with no row selected.
    ''' </summary>
    Private Sub myListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myListBox.Click

        If myListBox.SelectedIndex <> -1 Then
            ' SelectedValue comes from the ValueMember column, so that column must convert to
            ' Integer.
            iIdSeleccionado = CInt(myListBox.SelectedValue)
            If sMiembroValorSecundario <> String.Empty AndAlso Not myListBox.DataSource Is Nothing Then
                ' The secondary value is read from the bound table row at the same index, with
                ' null treated as 0.
                iIdSeleccionadoSecundario = CInt(IsNullOrNothing(CType(myListBox.DataSource, System.Data.DataTable).Rows(myListBox.SelectedIndex).Item(sMiembroValorSecundario), 0))
            End If
            ' The flag stops TextoCambiado from filtering again and from checking the match, which
            ' could otherwise reset the id just set.
            bModificandoTexto = True
            uxtxtFiltro.Text = myListBox.Text
            bModificandoTexto = False
            ' After a selection the normal threshold applies again, even if Enter had lowered it.
            iCaracteresEnter = iCaracteres
            If Not iIdSeleccionado = 0 Then
                Me.uxbtnBuscar.TabStop = False
                If SeleccionarCampoSiguiente Then
                    SendKeys.Send("{TAB}")
                End If
            End If
            ' The change event is raised after every list selection, even when the same id is
            ' picked again, unlike the Valor setter.
            RaiseEvent IdSeleccionadoCambiado(Me, EventArgs.Empty)
            ColorTexto()
        End If
        ' The list is always closed and the focus returned to the text box, even when nothing was
        ' selected.
        myListBox.Visible = False
        uxtxtFiltro.Focus()
    End Sub
    Private Sub myListBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles myListBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) OrElse e.KeyChar = Chr(Keys.Tab) Then
            myListBox_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub AlternarVisiblilidadBotonBuscar()
        uxbtnBuscar.Visible = bBotonBuscarVisible
        If bBotonBuscarVisible Then
            ' Assumes the panel holds exactly the text box and button side by side.
            uxtxtFiltro.Width = uxpnlControles.Width - uxbtnBuscar.Width
        Else
            uxtxtFiltro.Width = uxpnlControles.Width
        End If
    End Sub
    ''' <summary>
    ''' Only at run time, with the web label style and the label hidden, does an empty field show
    ''' its label again as a placeholder over the text box.
    ''' </summary>
    Protected Overrides Sub DetectarLostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim bCampoVacio As Boolean
        Try
            If Not GLOBAL_TiempoDiseno AndAlso iEstiloControlEtiqueta = EstiloControlEtiqueta.Web AndAlso uxlblEtiqueta.Visible = False Then

                ' With free writing the typed text decides whether the field is empty; otherwise
                ' an id of 0 counts as empty even when text is present.
                If bEscrituraLibre Then
                    If Me.TextoTextBox = String.Empty Then
                        bCampoVacio = True
                    End If
                Else
                    Dim strValorDevuelto As String = CStr(IsNullOrNothing(Me.ValorInterno, String.Empty))
                    If strValorDevuelto = String.Empty OrElse strValorDevuelto = "0" Then
                        bCampoVacio = True
                    End If
                End If

                If bCampoVacio Then
                    uxlblEtiqueta.BackColor = CogerColorDeFondoControlModificacion()
                    uxlblEtiqueta.Visible = True
                    uxlblEtiqueta.BringToFront()
                    OcultarToolTip()
                End If

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Carga de datos del control.
    ''' </summary>
    Public Overridable Sub CargaDatos()
        Try
            'Indicamos que el control se bloquea
            Cursor = Cursors.WaitCursor
            Dim gParametros As New Comun.Datos.GestorParametros
            ' The global parameters are cloned so that the filter parameter added below goes only
            ' into this one call.
            gParametros = myGestorParametrosSelect.Parametros.Clonar
            If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos Then

                ' The whole current text is sent, so the database filters by the same prefix that
                ' triggered the load.
                gParametros.Add(sNombreParametroFiltrado, uxtxtFiltro.Text)

            End If
            ' Without a connection or procedure name the exception below is thrown, caught and
            ' logged, and myDataTable keeps its previous content.
            If Not GLOBAL_Conexion Is Nothing AndAlso Not String.IsNullOrEmpty(sProcSelect) Then
                myDataTable = Comun.Datos.Select(sProcSelect, gParametros)
            Else
                Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        Finally
            ' The cursor is restored in every case, including after a logged error.
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Fills the control from a record row: the display text comes from NombreCampoMostrar and the
    ''' id from NombreCampo, with null ids becoming 0.
    ''' </summary>
    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        If dataRow Is Nothing Then
            BorrarValor()
        Else
            ' The text is written before the id: writing it can run TextoCambiado and clear an
            ' older id, and the Valor set afterwards then gives the right one.
            TextBox.Text = CogeTextoSinNulos(dataRow(sNombreCampoMostrar))
            Valor = CInt(IsNullOrNothing(dataRow(sNombreCampo), 0))
        End If


    End Sub
    Public Overrides Sub BorrarValor()
        ' When IgnorarBorrarValor is set the control keeps its text and id through a clear.
        If IgnorarBorrarValor = False Then
            TextBox.Text = String.Empty
            Valor = 0
        End If
    End Sub

    Private Sub myControlEnlazado_AsignacionCompletada(ByVal sender As Object, ByVal e As System.EventArgs) Handles myControlEnlazado.AsignacionCompletada
        ' Runs when the linked search form reports a choice; an id of 0 means the user picked
        ' nothing.
        Dim IdRegistroSel As Integer = CInt(myControlEnlazado.IdRegistroSeleccionado)

        ' Only GalvaraFormBusqueda supplies a multi-selection table. Any other linked form clears
        ' it.
        If TypeOf myControlEnlazado Is Recursos.Comun.ControlUX.GalvaraFormBusqueda Then
            myRegistrosSeleccionadosDataTable = CType(myControlEnlazado, Recursos.Comun.ControlUX.GalvaraFormBusqueda).RegistrosSeleccionadosDataTable
        Else
            myRegistrosSeleccionadosDataTable = Nothing

        End If


        ' The selection changes only for a new non-zero id; choosing the id already held changes
        ' nothing but still raises AsignacionCompletada.
        If IdRegistroSel <> 0 AndAlso iIdSeleccionado <> IdRegistroSel Then
            iIdSeleccionado = IdRegistroSel
            Me.iIdSeleccionadoSecundario = 0
            ' The text from the search form is written under the flag so that TextoCambiado does
            ' not reset the id just assigned.
            bModificandoTexto = True
            uxtxtFiltro.Text = myControlEnlazado.NombreRegistroSeleccionado
            bModificandoTexto = False
            If Not iIdSeleccionado = 0 Then
                Me.uxbtnBuscar.TabStop = False
                If SeleccionarCampoSiguiente Then
                    SendKeys.Send("{TAB}")
                End If
            Else
                Me.uxbtnBuscar.TabStop = True
            End If

            RaiseEvent IdSeleccionadoCambiado(Me, EventArgs.Empty)
            ColorTexto()
            ' Hides the web-style placeholder label now that the field has a value.
            EsconderEtiqueta()
        End If
        ' In prefix-loading mode the cached rows no longer fit the new text, so they are dropped
        ' and the next typing loads again.
        If iTipoCargadoDatos = TipoCargadoDatos.SegunCaracteresEscritos AndAlso Not myListBox Is Nothing Then
            myDataTable = Nothing
            myListBox.DataSource = Nothing
        End If
        Dim evento As New AsignacionCompletadaEventArgs
        evento.ControlEnlazado = Me.myControlEnlazado
        ' The event args are the only way handlers can still reach the linked form, because the
        ' reference is cleared just after.
        RaiseEvent AsignacionCompletada(Me, evento)
        ColorTexto()
        ' Clearing the WithEvents field unhooks this handler, so later events from that form are
        ' ignored until ControlEnlazado is set again.
        Me.myControlEnlazado = Nothing
    End Sub


    Protected Sub RaiseDatosNecesitados()
        ' Lets derived controls ask for data; handlers receive Nothing for both sender and
        ' arguments.
        RaiseEvent DatosNecesitados(Nothing, Nothing)

    End Sub

    Protected Sub ClickBotonExterno(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ClickBoton(sender, e)

    End Sub

    ''' <summary>
    ''' Does nothing unless EstiloLink is set; every path that changes the id calls it, so the look
    ''' follows Valor.
    ''' </summary>
    Protected Sub ColorTexto()
        If bEstiloLink Then
            ' Only positive ids are drawn as a link. Each call disposes the Font of the call before.
            Dim myFuenteAnterior As Font = myFuenteEstiloLink
            If Valor > 0 Then

                ' The new font copies the text box's current family and size, so only the style
                ' changes.
                myFuenteEstiloLink = New Font(uxtxtFiltro.Font.FontFamily, uxtxtFiltro.Font.Size, FontStyle.Underline)
                uxtxtFiltro.ForeColor = Color.Blue
            Else
                myFuenteEstiloLink = New Font(uxtxtFiltro.Font.FontFamily, uxtxtFiltro.Font.Size, FontStyle.Regular)
                uxtxtFiltro.ForeColor = Color.Black
            End If
            uxtxtFiltro.Font = myFuenteEstiloLink
            If Not myFuenteAnterior Is Nothing Then myFuenteAnterior.Dispose()
        End If
    End Sub

    Private Sub uxtxtFiltro_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.MouseLeave
        If Not bEstiloLink Then
            Exit Sub
        End If
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' The hand cursor appears only over the drawn text of a selected, underlined link; everywhere
    ''' else the cursor is the text I-beam.
    ''' </summary>
    Private Sub uxtxtFiltro_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxtxtFiltro.MouseMove
        If Not bEstiloLink Then
            Exit Sub
        End If
        Using g As Graphics = uxtxtFiltro.CreateGraphics
            If e.Location.X < g.MeasureString(uxtxtFiltro.Text, uxtxtFiltro.Font).Width AndAlso Not Valor = 0 AndAlso uxtxtFiltro.Font.Underline = True Then
                Cursor = Cursors.Hand
            Else
                Cursor = Cursors.IBeam
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Opens the selected record in the view form of the linked search form; ids of 0 or less do
    ''' nothing.
    ''' </summary>
    Private Sub Link(ByVal sender As Object, ByVal e As EventArgs)
        If Valor > 0 Then
            Try

                Dim Formulario As Recursos.Comun.ControlUX.GalvaraFormModi20 = Nothing
                If ControlEnlazado Is Nothing Then

                    ' With no linked form, ClickBoton gives a handler the chance to assign one.
                    ' Only a GalvaraFormBusqueda20 leads to a form opening.
                    RaiseEvent ClickBoton(sender, e)
                End If
                ' When the linked control is not that search form type, nothing opens.
                Dim FormBusq As Recursos.Comun.ControlUX.GalvaraFormBusqueda20 = TryCast(ControlEnlazado, Recursos.Comun.ControlUX.GalvaraFormBusqueda20)
                If Not FormBusq Is Nothing Then

                    Formulario = New Comun.ControlUX.GalvaraFormModi20

                    ' The form returned by the search form for the view action replaces the one
                    ' built on the line before; if it is Nothing, nothing is shown.
                    Formulario = FormBusq.CogeFormularioAccion(Comun.ControlUX.TipoAccionEstandarFormulario.Ver)
                    If Not Formulario Is Nothing Then
                        Formulario.ModoVer = bEstiloLinkModoVer
                        ' An MDI child host makes the record form an MDI child of the main window;
                        ' otherwise it opens as its own window shown in the taskbar.
                        If Me.ParentForm.MdiParent IsNot Nothing Then
                            Formulario.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        Else
                            Formulario.ShowInTaskbar = True


                        End If
                        ' The id is assigned before Show, so the form opens on the selected
                        ' record.
                        Formulario.Id = Me.Valor
                        Formulario.Show()
                    End If
                End If
            Catch

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Esconde la etiqueta.
    ''' </summary>
    Public Sub EsconderEtiqueta()
        ' Only the web label style uses the label as an overlay, so other styles keep it visible.
        If EstiloEtiqueta = EstiloControlEtiqueta.Web Then
            uxlblEtiqueta.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Behaves like a click on the search button, but ClickBoton handlers get Nothing as sender and
    ''' arguments.
    ''' </summary>
    Public Overridable Sub PantallaBusqueda()
        uxbtnBuscar_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The text is encoded with the named single-byte encoding and the bytes are read back as
    ''' UTF-8; the result feeds the helper filter column and the search text.
    ''' </summary>
    Private Function QuitarTildes(ByVal cadena As String) As String
        Try
            QuitarTildes = System.Text.Encoding.UTF8.GetString(System.Text.Encoding.GetEncoding("ISO-8859-8").GetBytes(cadena))
        Catch Exc As Exception
            ' On any encoding error the result is empty, so that row's helper value, or the search
            ' word, becomes blank.
            QuitarTildes = String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Wraps each bracket in brackets, as RowFilter LIKE requires for a literal bracket; for
    ''' example, "a[b]" becomes "a[[]b[]]".
    ''' </summary>
    Private Function EscaparCorchetes(ByVal cadena As String) As String
        Dim sbResultado As New System.Text.StringBuilder
        For Each c As Char In cadena
            If c = "["c OrElse c = "]"c Then
                sbResultado.Append("[").Append(c).Append("]")
            Else
                sbResultado.Append(c)
            End If
        Next
        Return sbResultado.ToString()
    End Function

#End Region
#Region "EventArgs para el evento AsignacionCompletada"
    ''' <summary>
    ''' EventArgs para el evento AsignacionCompletada.
    ''' </summary>
    Public Class AsignacionCompletadaEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Set by the assignment handler before it clears its own reference to the linked form.
        ''' </summary>
        Private myControlEnlazado As Recursos.Comun.ControlUX.IRegistroSeleccionable

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Control enlazado que ha completado la asignación.
        ''' </summary>
        Public Property ControlEnlazado() As Recursos.Comun.ControlUX.IRegistroSeleccionable
            Get
                Return Me.myControlEnlazado
            End Get
            Set(ByVal value As Recursos.Comun.ControlUX.IRegistroSeleccionable)
                Me.myControlEnlazado = value
            End Set
        End Property

    End Class
#End Region
#Region "Tipos enumerados"
    ''' <summary>
    ''' Enummerado con los posibles tipos de cargado de datos.
    ''' </summary>
    Public Enum TipoCargadoDatos
        ''' <summary>
        ''' 0 is the field's default value, so a control never given CargadoDatos loads all its data
        ''' once.
        ''' </summary>
        TodoUnaVez = 0
        ''' <summary>
        ''' Loads again whenever the typed text reaches the threshold length with no table cached,
        ''' sending the text as a filter parameter.
        ''' </summary>
        SegunCaracteresEscritos = 1
    End Enum

#End Region


End Class
