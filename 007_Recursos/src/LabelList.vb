' Wraps a list box (uxlstFiltro) as a labelled control bound to one database field that holds
' several ids joined by Delimitador. Outside design time, Cargar hands the design-time CustomTable
' settings to the inner list and calls CargaDatos. CargaDatos either fills the list from the
' stored procedure ProcSelect, using MiembroMostrar, MiembroValor and ParametrosSelect, or raises
' DatosNecesitados so the host fills it. Valor joins the selection into one string, which Enlaces
' saves. PonerValor passes a stored string and the same delimiter to reselect items, and
' BorrarValor clears the selection. Selection and focus events are raised again with the inner
' list as sender.
Imports System.ComponentModel
<DefaultEvent("SelectedValueChanged"), _
ToolboxItem(True)> _
Public Class LabelList

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "   PROPIEDADES"

    ''' <summary>
    ''' Design-time name/value pairs. They reach the inner list only in Cargar, so a table assigned
    ''' through CustomTable afterwards is not passed on until Cargar runs again.
    ''' </summary>
    Private myCustomTable As New ListBoxI.CustomTableI
    Public Event DatosNecesitados(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LostFocusListBox(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Chooses between loading from ProcSelect and raising DatosNecesitados. CargaDatosAhora
    ''' overrides it for a single call.
    ''' </summary>
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroMostrar As String
    Private sMiembroValor As String
    Private bAnadirElementoSinAsignar As Boolean
    ''' <summary>
    ''' Parameters for ProcSelect. CargaDatos passes the result of Clonar on its Parametros, not the
    ''' collection itself.
    ''' </summary>
    Private myGestorParametrosSelect As New Comun.Datos.MultiDataParametrosSelect
    ''' <summary>
    ''' Defaults to a comma. Valor and PonerValor both use it.
    ''' </summary>
    Private sDelimitador As String = ","

    ''' <summary>
    ''' Handed to the inner list only in Cargar, so changing it later has no effect until Cargar
    ''' runs.
    ''' </summary>
    Private bUsarCustomTable As Boolean
    <Browsable(False)> _
    <Description("Obtiene el control ListBox asociado.")> _
    Public ReadOnly Property ListBox() As ListBoxI
        Get
            Return uxlstFiltro
        End Get
    End Property

    <Browsable(False)> _
    <Description("Obtiene una cadena con los valores seleccionados del ListBox.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Valor() As String
        Get
            ' Joins with Delimitador, the same separator PonerValor uses to split the stored
            ' text.
            Return Comun.ControlUX.CreaListaEnteros(CType(uxlstFiltro, System.Windows.Forms.ListBox), sDelimitador, True, False)
        End Get
    End Property

    <Browsable(False)> _
    <Description("Obtiene el valor del control (para uso interno).")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            Return Valor
        End Get
    End Property

    ''' <summary>
    ''' Returns the inner list's SelectedItems collection, which follows later selection changes
    ''' instead of holding a snapshot.
    ''' </summary>
    <Browsable(False)> _
    <Description("Obtiene una colección con los registros seleccionados del ListBox.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorColeccion() As System.Windows.Forms.ListBox.SelectedObjectCollection
        Get
            Return uxlstFiltro.SelectedItems
        End Get
    End Property

    <Browsable(True)> _
    <Description("Obtiene o establece el delimitador que se usará en la función PonerValor.")> _
    <DefaultValue(",")> _
    Public Property Delimitador() As String
        Get
            Return sDelimitador
        End Get
        Set(ByVal value As String)
            sDelimitador = value
        End Set
    End Property


    <Browsable(False)> _
    <Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Enlaces() As Comun.Datos.GestorEnlaces
        Get
            ' The names are validated before AutoGuardar is consulted, so both must be set even
            ' when nothing is saved.
            If sNombreCampo = String.Empty Then
                Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim mcolEnlaces As New Comun.Datos.GestorEnlaces
            ' There is no DBNull case here: with nothing selected, the link still receives
            ' whatever string Valor produces.
            If AutoGuardar Then
                mcolEnlaces.Add(sNombreCampo, sNombreParametro).Valor = Valor
            End If
            Return mcolEnlaces

        End Get
    End Property

    <Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño.")> _
    <DefaultValue(False)> _
    <Category("Varios (ListBox)")> _
    <Browsable(True)> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return bUsarCustomTable
        End Get
        Set(ByVal value As Boolean)
            bUsarCustomTable = value
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write the table's entries into the form code
    ''' instead of assigning a new instance. ParametrosSelect below is serialized the same way.
    ''' </summary>
    <Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño.")> _
    <Category("Varios (ListBox)")> _
    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CustomTable() As ListBoxI.CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal value As ListBoxI.CustomTableI)
            myCustomTable = value
        End Set
    End Property

    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    <Category("Varios (ListBox)")> _
    <Browsable(True)> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            Return uxlstFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxlstFiltro.ColorFoco = value
        End Set
    End Property

    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <Category("Varios (ListBox)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxlstFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxlstFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    <Description("Obtiene o establece el método en el que se seleccionan los elementos del control System.Windows.Forms.ListBox.")> _
    <Category("Varios (ListBox)")> _
    <Browsable(True)> _
    Public Property SelectionMode() As System.Windows.Forms.SelectionMode
        Get
            Return uxlstFiltro.SelectionMode
        End Get
        Set(ByVal value As System.Windows.Forms.SelectionMode)
            uxlstFiltro.SelectionMode = value
        End Set
    End Property

    <Description("Obtiene o establece si el control cargará los datos del ListBox automáticamente.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el ListBox.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal value As String)
            sProcSelect = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el ListBox.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal value As String)
            sMiembroMostrar = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el ListBox.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal value As String)
            sMiembroValor = value
        End Set
    End Property

    <Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el ListBox.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return bAnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            bAnadirElementoSinAsignar = value
        End Set
    End Property

    <Description("Colección de parámetros del procedimiento Select.")> _
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property ParametrosSelect() As Comun.Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As Comun.Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property

#End Region

#Region "   MÉTODOS PRIVADOS"
    ''' <summary>
    ''' Skipped at design time, so the designer never runs CargaDatos against the database. The
    ''' custom table settings are applied first, so they are in place when CargaDatos fills the
    ''' list.
    ''' </summary>
    Protected Overrides Sub Cargar()
        If Not GLOBAL_TiempoDiseno Then
            uxlstFiltro.UsarCustomTable = bUsarCustomTable
            uxlstFiltro.CustomTable = myCustomTable
            CargaDatos()
        End If
    End Sub


    ''' <summary>
    ''' Forwards the inner list's SelectedIndexChanged with the list as sender.
    ''' </summary>
    Private Sub uxlstFiltro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlstFiltro.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged(sender, e)
    End Sub

    Private Sub uxlstFiltro_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlstFiltro.SelectedValueChanged
        RaiseEvent SelectedValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards LostFocus under a distinct name, so it does not clash with this control's own
    ''' LostFocus.
    ''' </summary>
    Private Sub uxlstFiltro_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlstFiltro.LostFocus
        RaiseEvent LostFocusListBox(sender, e)
    End Sub

#End Region

#Region "   MÉTODOS PÚBLICOS"

    ''' <summary>
    ''' Every exception raised inside the Try is caught below and logged through LogModulo instead
    ''' of reaching the caller. This includes the one thrown for a missing connection or procedure
    ''' and any raised by a DatosNecesitados handler.
    ''' </summary>
    Public Overridable Sub CargaDatos()
        Try
            If bAutoCargarDatos Then
                ' The wait cursor is set before the query and reset both after success and in the
                ' Catch, so a failed load does not leave it showing.
                Me.Cursor = Cursors.WaitCursor
                'Creamos la colección de parámetros.
                If Not (GLOBAL_Conexion Is Nothing) AndAlso Not String.IsNullOrEmpty(sProcSelect) Then
                    Comun.ControlUX.CargaListBox(CType(uxlstFiltro, System.Windows.Forms.ListBox), sProcSelect, sMiembroMostrar, sMiembroValor, bAnadirElementoSinAsignar, myGestorParametrosSelect.Parametros.Clonar())

                Else
                    Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
                End If
                Me.Cursor = Cursors.Default
            Else
                ' Without auto-loading, the control queries nothing and relies on a
                ' DatosNecesitados handler to fill ListBox.
                RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Forces one load from ProcSelect regardless of AutoCargarDatos, then restores the earlier
    ''' setting. For example, if the flag is False, bAux keeps False, CargaListBox runs, and the
    ''' flag returns to False. Errors inside the Try are caught there, so the restore line is
    ''' reached even after a failed load.
    ''' </summary>
    Public Sub CargaDatosAhora()
        Dim bAux As Boolean = bAutoCargarDatos
        bAutoCargarDatos = True
        CargaDatos()
        bAutoCargarDatos = bAux
    End Sub

    ''' <summary>
    ''' Nothing goes through BorrarValor, so IgnorarBorrarValor applies here too. The column text
    ''' comes from CogeTextoSinNulos and is passed with sDelimitador to SeleccionaListBoxPorId.
    ''' Values saved with a different Delimitador are therefore not read back with the same
    ''' separator.
    ''' </summary>
    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        If dataRow Is Nothing Then
            Me.BorrarValor()
            Exit Sub
        End If

        Comun.ControlUX.SeleccionaListBoxPorId(Me.ListBox, Comun.Datos.CogeTextoSinNulos(dataRow(sNombreCampo)), sDelimitador)
    End Sub

    Public Overrides Sub BorrarValor()
        'Si la propiedad IgnorarBorrarValor está establecida en True, salimos sin borrar el control.
        '===============================================================================
        If Not IgnorarBorrarValor Then
            ' ClearSelected only deselects. The loaded items remain in the list.
            Me.ListBox.ClearSelected()
        End If

    End Sub

#End Region

End Class
