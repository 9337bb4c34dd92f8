' A filter control that pairs a check box with a list box, fills the list lazily and turns its
' selection into query parameters and a filter description. Loading starts from Cargar or from
' checking the box: when AutoCargarDatos is set, CargaDatos fills the list from the stored
' procedure in ProcSelect with the parameters from ParametrosSelect, and otherwise
' DatosNecesitados is raised so the host supplies the items. The list's selection and focus events
' are forwarded to the host. A Shift-click handler extends the selection across a range, using a
' shared flag so that its own selection changes are neither forwarded nor handled again.
Imports System.ComponentModel
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.ListBoxI
<ToolboxItem(True), DefaultEvent("SelectedValueChanged")> _
Public Class FiltroList
    Inherits FiltroBase

    ''' <summary>
    ''' Raised instead of loading when AutoCargarDatos is False, both from Cargar and when the box
    ''' is checked on an empty list, leaving the list's contents to the handler.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocusListBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DatosCargados(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Handed to the list box only in Cargar, together with UsarCustomTable; this class pushes a
    ''' table replaced later through CustomTable to the list only when Cargar runs.
    ''' </summary>
    Private myCustomTable As New ListBoxI.CustomTableI

    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroMostrar As String
    Private sMiembroValor As String
    Private bAnadirElementoSinAsignar As Boolean
    Private myGestorParametrosSelect As New Recursos.Comun.Datos.MultiDataParametrosSelect
    Private bUsarCustomTable As Boolean
    ''' <summary>
    ''' Set before each programmatic SetSelected in SeleccionarVariosShift; while True the selection
    ''' handlers forward nothing, and the SelectedIndexChanged handler clears it instead of running
    ''' the range logic again.
    ''' </summary>
    Private bSeleccionadoShift As Boolean = False
    ''' <summary>
    ''' Index of the anchor item for Shift ranges; -1 means no anchor, which disables range
    ''' selection until a non-Shift change over an item sets it.
    ''' </summary>
    Private iAnclaShift As Integer = -1

#Region "Propiedades"
    <Browsable(False), Description("Obtiene el control ListBox del filtro.")> _
    Public ReadOnly Property ListBox() As Recursos.ListBoxI
        Get
            Return uxlstFiltro
        End Get
    End Property
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD."), Browsable(False)> _
    Public Overrides ReadOnly Property Parametros() As GestorParametros
        Get
            ' The parameter name is required even when no parameter will be added, so reading
            ' Parametros on an unnamed filter throws.
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            ' A new instance on every read, left empty when GenerarParametros is off, the box is
            ' unchecked or the list has no items.
            Parametros = New GestorParametros

            'Si se solicita generación automática de parámetros y además está el filtro activado, se generan
            If GenerarParametros AndAlso (uxchkFiltro.Checked AndAlso uxlstFiltro.Items.Count) Then
                ' SelectionMode.One yields the single SelectedValue; any other mode yields the
                ' comma-separated list built by CreaListaEnteros.
                If uxlstFiltro.SelectionMode = SelectionMode.One Then
                    Parametros.Add(sNombreParametro, uxlstFiltro.SelectedValue)
                Else
                    Parametros.Add(sNombreParametro, CreaListaEnteros(uxlstFiltro, ","))
                End If
            End If
        End Get
    End Property
    'Cadena de filtrado
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            CadenaFiltrado = String.Empty
            If Me.GenerarCadenaFiltrado Then
                ' Items.Count is used as a Boolean here, so any non-zero count passes and an empty
                ' list gives an empty string.
                If uxchkFiltro.Checked AndAlso uxlstFiltro.Items.Count Then
                    CreaCadenaFiltro(CadenaFiltrado, uxchkFiltro, uxlstFiltro)
                End If
            End If
        End Get
    End Property
    <Browsable(False), Description("Obtiene una cadena con los valores seleccionados del ListBox."), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Valor() As String
        Get
            Return CreaListaEnteros(uxlstFiltro, ",", True, False)
        End Get
    End Property
    <Browsable(False), Description("Obtiene una colección con los registros seleccionados del ListBox."), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorColeccion() As ListBox.SelectedObjectCollection
        Get
            Return uxlstFiltro.SelectedItems
        End Get
    End Property
    'Propiedades ListBox
    <Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño."), Category("Varios (ListBox)"), DefaultValue(False), Browsable(True)> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return bUsarCustomTable
        End Get
        Set(ByVal value As Boolean)
            bUsarCustomTable = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Browsable(True), _
    Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño."), _
    Category("Varios (ListBox)")> _
    Public Property CustomTable() As CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal value As CustomTableI)
            myCustomTable = value
        End Set
    End Property
    <Category("Varios (ListBox)"), Browsable(True), Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            Return uxlstFiltro.ColorFoco
        End Get
        Set(ByVal Value As System.Drawing.Color)
            uxlstFiltro.ColorFoco = Value
        End Set
    End Property
    <Category("Varios (ListBox)"), DefaultValue(False), Browsable(True), Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxlstFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal Value As Boolean)
            uxlstFiltro.CambiarColorEnFoco = Value
        End Set
    End Property
    <Description("Obtiene o establece el método en el que se seleccionan los elementos del control System.Windows.Forms.ListBox."), Browsable(True), Category("Varios (ListBox)")> _
    Public Property SelectionMode() As System.Windows.Forms.SelectionMode
        Get
            SelectionMode = uxlstFiltro.SelectionMode
        End Get
        Set(ByVal value As System.Windows.Forms.SelectionMode)
            uxlstFiltro.SelectionMode = value
        End Set
    End Property
    'Propiedades acceso a datos
    <Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False), Description("Obtiene o establece si el control cargará los datos del ListBox automáticamente.")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            AutoCargarDatos = bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el ListBox."), Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property ProcSelect() As String
        Get
            ProcSelect = sProcSelect
        End Get
        Set(ByVal value As String)
            sProcSelect = value
        End Set
    End Property
    <Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el ListBox."), Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property MiembroMostrar() As String
        Get
            MiembroMostrar = sMiembroMostrar
        End Get
        Set(ByVal value As String)
            sMiembroMostrar = value
        End Set
    End Property
    <Browsable(True), Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el ListBox.")> _
    Public Property MiembroValor() As String
        Get
            MiembroValor = sMiembroValor
        End Get
        Set(ByVal value As String)
            sMiembroValor = value
        End Set
    End Property
    <Browsable(True), Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el ListBox."), DefaultValue(False), Category("Varios (acceso a datos)")> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            AnadirElementoSinAsignar = bAnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            bAnadirElementoSinAsignar = value
        End Set
    End Property
    <Description("Colección de parámetros del procedimiento Select."), Browsable(True), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), Category("Varios (acceso a datos)")> _
    Public Property ParametrosSelect() As Recursos.Comun.Datos.MultiDataParametrosSelect
        Get
            ParametrosSelect = myGestorParametrosSelect
        End Get
        Set(ByVal value As Recursos.Comun.Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property
#End Region

    Protected Overrides Sub Cargar()
        ' In the designer nothing is configured or loaded.
        If GLOBAL_TiempoDiseno Then Exit Sub

        ' The custom-table settings are copied into the list before any load is started below.
        uxlstFiltro.UsarCustomTable = bUsarCustomTable
        uxlstFiltro.CustomTable = myCustomTable
        ' Nothing is loaded while the filter is unchecked; the load is then left to the check-box
        ' handler.
        If Checked Then
            If bAutoCargarDatos Then
                CargaDatos()
            Else
                RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
            End If
        End If
    End Sub
    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        ' CargaFiltro runs before the design-time check, so it also runs in the designer.
        CargaFiltro(uxchkFiltro, uxlstFiltro)
        If GLOBAL_TiempoDiseno Then Exit Sub
        'Si no tiene elementos y está cargado
        If uxlstFiltro.Items.Count = 0 AndAlso bCargado Then
            If bAutoCargarDatos Then
                CargaDatos()
            Else
                RaiseEvent DatosNecesitados(Me, System.EventArgs.Empty)
            End If
        End If
    End Sub

    Private Sub uxlstFiltro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstFiltro.SelectedIndexChanged
        ' A change caused by the range loop is swallowed here and the flag reset; without this
        ' each SetSelected would call SeleccionarVariosShift again.
        If bSeleccionadoShift Then
            bSeleccionadoShift = False
        Else
            RaiseEvent SelectedIndexChanged(sender, e)
            ' The host is notified of the user's change before the range is added, and the changes
            ' made by the range itself are not forwarded.
            SeleccionarVariosShift()
        End If
    End Sub

    Private Sub uxlstFiltro_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstFiltro.SelectedValueChanged
        ' Suppressed while the range loop is selecting items.
        If Not bSeleccionadoShift Then
            RaiseEvent SelectedValueChanged(sender, e)
        End If
    End Sub

    Private Sub uxlstFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstFiltro.LostFocus
        RaiseEvent LostFocusListBox(sender, e)
    End Sub

    Public Overridable Sub CargaDatos()
        Try
            ' Does nothing unless AutoCargarDatos is True; CargaDatosAhora sets it temporarily to
            ' force a load.
            If bAutoCargarDatos Then
                Me.Cursor = Cursors.WaitCursor
                ' Both a global connection and a non-empty procedure name are required; a missing
                ' connection raises the same ProcSelect message.
                If Not GLOBAL_Conexion Is Nothing AndAlso (Not sProcSelect Is Nothing AndAlso Not sProcSelect = String.Empty) Then
                    ' The select parameters are passed as the result of Clonar rather than as the
                    ' stored collection.
                    CargaListBox(CType(uxlstFiltro, System.Windows.Forms.ListBox), sProcSelect, sMiembroMostrar, sMiembroValor, bAnadirElementoSinAsignar, myGestorParametrosSelect.Parametros.Clonar)
                Else
                    Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
                End If
                Me.Cursor = Cursors.Default
                ' Raised only after a load that did not throw.
                RaiseEvent DatosCargados(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            ' Any failure, including the missing-procedure exception above, is logged through
            ' LogModulo instead of propagating, and DatosCargados is not raised.
            Me.Cursor = Cursors.Default
            LogModulo(ex, Me)
        End Try
    End Sub

    Public Sub CargaDatosAhora()
        ' Forces one load regardless of AutoCargarDatos and then restores the setting; CargaDatos
        ' handles exceptions inside its Try, so those failures still reach the restore.
        Dim bPrevio As Boolean = bAutoCargarDatos
        bAutoCargarDatos = True
        CargaDatos()
        bAutoCargarDatos = bPrevio
    End Sub


    ''' <summary>
    ''' Extends a Shift-click into a range. It selects every index from the item clicked last
    ''' without Shift (the anchor) to the item under the pointer. For example, with 6 clicked and
    ''' then 2 Shift-clicked, indices 2 through 6 end up selected.
    ''' </summary>
    Private Sub SeleccionarVariosShift()
        Dim myKey As New Microsoft.VisualBasic.Devices.Keyboard
        ' The pointer's screen position is converted to list coordinates; IndexFromPoint gives -1
        ' when it is over no item, which either clears the anchor or fails the range check.
        Dim iPulsado As Integer = ListBox.IndexFromPoint(ListBox.PointToClient(MousePosition))
        ' Shift is read from the current keyboard state when the handler runs.
        If myKey.ShiftKeyDown Then
            Dim mySeleccionados As ListBox.SelectedObjectCollection
            Dim myListBox As ListBox = ListBox
            Dim i, iAnterior, iActual, tmp As Integer
            mySeleccionados = myListBox.SelectedItems

            ' A range needs at least two selected items, an anchor and an item under the pointer.
            ' Otherwise a Shift-click behaves like a normal click.
            If mySeleccionados.Count > 1 AndAlso iAnclaShift >= 0 AndAlso iPulsado >= 0 Then
                ' With anchor 1 and pointer on 4 there is no swap and the loop selects 1, 2, 3 and
                ' 4; items outside the range keep their state, since SetSelected with True only
                ' selects.
                iAnterior = iAnclaShift
                iActual = iPulsado

                'Cambiar valores de iAnterior y iActual si están invertidos
                If iAnterior > iActual Then
                    tmp = iAnterior
                    iAnterior = iActual
                    iActual = tmp
                End If

                For i = iAnterior To iActual
                    ' Set before each call because the index handler resets it after swallowing
                    ' one event.
                    bSeleccionadoShift = True
                    myListBox.SetSelected(i, True)
                Next
            End If
            mySeleccionados = Nothing
        Else
            ' Only non-Shift changes move the anchor, so repeated Shift-clicks all extend from the
            ' same item.
            iAnclaShift = iPulsado
        End If
    End Sub
End Class
