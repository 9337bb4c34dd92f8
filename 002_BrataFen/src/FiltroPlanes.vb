' Filters plans by year, active state, own plans, plan type and the current user. On load it fills
' the year list from one stored procedure, and it reloads the plan list from another whenever the
' year, active or own filters change. GeneraIdsAño and GeneraIdsPlan turn the checked items into
' an id collection and a separator-joined string, reading each id from the DataTable row at the
' same index as the checked list item. A plan check is tracked across two events: ItemCheck
' records that a check happened, and the next mouse or key release rebuilds the plan ids and
' raises this control's ItemCheck event.
Imports Recursos.Comun

Public NotInheritable Class FiltroPlanes

    ''' <summary>
    ''' Uno keeps at most one plan checked by clearing earlier checks in the plan ItemCheck handler.
    ''' Varios, the default, leaves several checks alone.
    ''' </summary>
    Public Enum ModoSeleccionPlanes
        Uno
        Varios
    End Enum

    ''' <summary>
    ''' Raised on the mouse or key release after a plan check, once the list's checked state is
    ''' final. ColeccionIdsPlanes and ListaIdsPlanes are up to date at that point, but only while
    ''' the plan filter checkbox is checked; otherwise they are empty.
    ''' </summary>
    Public Event ItemCheck(ByVal sender As Object, ByVal e As EventArgs)

    Private iModoSeleccion As ModoSeleccionPlanes = ModoSeleccionPlanes.Varios
    'Para que no se dispare el evento itemcheck.
    Private bDeshabilitaCheck As Boolean = False
    ''' <summary>
    ''' Set by the plan list's ItemCheck handler and cleared by the MouseUp or KeyUp handler that
    ''' raises ItemCheck. It carries the check over to the release, because the checked state only
    ''' changes after ItemCheck returns.
    ''' </summary>
    Private bHaciendoCheck As Boolean = False

    Private WithEvents myForm As Form

#Region "Propiedades de configuración"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los planes.")> _
    Public Property NombreProcSelectPlanes() As String
        Get
            Return sNombreProcSelectPlanes
        End Get
        Set(ByVal value As String)
            sNombreProcSelectPlanes = value
        End Set
    End Property
    Private sNombreProcSelectPlanes As String = "up_fx_PlanesFormativos_Select"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los años.")> _
    Public Property NombreProcSelectAños() As String
        Get
            Return sNombreProcSelectAños
        End Get
        Set(ByVal value As String)
            sNombreProcSelectAños = value
        End Set
    End Property
    Private sNombreProcSelectAños As String = "up_fx_Anos_Select"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del parámetro para filtrar por activos.")> _
    Public Property NombreParametroActivos() As String
        Get
            Return sNombreParametroActivos
        End Get
        Set(ByVal value As String)
            sNombreParametroActivos = value
        End Set
    End Property
    Private sNombreParametroActivos As String = "@activo"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del parámetro para filtrar por propios.")> _
    Public Property NombreParametroPropios() As String
        Get
            Return sNombreParametroPropios
        End Get
        Set(ByVal value As String)
            sNombreParametroPropios = value
        End Set
    End Property
    Private sNombreParametroPropios As String = "@propios"

    Private sNombreParametroAños As String = "@idano"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del campo para cargar los años.")> _
    Public Property NombreCampoAños() As String
        Get
            Return sNombreCampoAños
        End Get
        Set(ByVal value As String)
            sNombreCampoAños = value
        End Set
    End Property
    Private sNombreCampoAños As String = "NombreAño"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del campo para cargar los planes.")> _
    Public Property NombreCampoPlanes() As String
        Get
            Return sNombreCampoPlanes
        End Get
        Set(ByVal value As String)
            sNombreCampoPlanes = value
        End Set
    End Property
    Private sNombreCampoPlanes As String = "info_junta"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del campo Id para cargar los planes.")> _
    Public Property NombreCampoIdPlanes() As String
        Get
            Return sNombreCampoIdPlanes
        End Get
        Set(ByVal value As String)
            sNombreCampoIdPlanes = value
        End Set
    End Property
    Private sNombreCampoIdPlanes As String = "IdPlan"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del campo Id para cargar los años.")> _
    Public Property NombreCampoIdAños() As String
        Get
            Return sNombreCampoIdAños
        End Get
        Set(ByVal value As String)
            sNombreCampoIdAños = value
        End Set
    End Property
    Private sNombreCampoIdAños As String = "idaño"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del parámetro para filtrar por una lista de años.")> _
    Public Property NombreParametroListaIdsAños() As String
        Get
            Return sNombreParametroListaIdsAños
        End Get
        Set(ByVal value As String)
            sNombreParametroListaIdsAños = value
        End Set
    End Property
    ''' <summary>
    ''' CargarDatos sends ListaIdsAños under this name, and only while the year filter checkbox is
    ''' checked.
    ''' </summary>
    Private sNombreParametroListaIdsAños As String = "@idano"

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el nombre del parámetro para filtrar por tipo de plan.")> _
    Public Property NombreParametroTipoPlan() As String
        Get
            Return sNombreParametroTipoPlan
        End Get
        Set(ByVal value As String)
            sNombreParametroTipoPlan = value
        End Set
    End Property
    Private sNombreParametroTipoPlan As String = "@tipoplan"

    <ComponentModel.Browsable(False), _
    ComponentModel.Description("Obtiene la lista de Ids de plan seleccionados en formato cadena.")> _
    Public ReadOnly Property ListaIdsPlanes() As String
        Get
            Return sListaIdsPlanes
        End Get
    End Property
    ''' <summary>
    ''' Nothing until GeneraIdsPlan first runs. After that it is String.Empty when the plan filter
    ''' is off or no plan is checked.
    ''' </summary>
    Private sListaIdsPlanes As String

    <ComponentModel.Browsable(False), _
   ComponentModel.Description("Obtiene la lista de Ids de plan seleccionados en una colección.")> _
    Public ReadOnly Property ColeccionIdsPlanes() As Generic.List(Of Integer)
        Get
            Return myColeccionIdsPlanes
        End Get
    End Property
    ''' <summary>
    ''' The same list instance is cleared and refilled by GeneraIdsPlan, so a reference obtained
    ''' earlier always shows the latest selection.
    ''' </summary>
    Private myColeccionIdsPlanes As New Generic.List(Of Integer)

    <ComponentModel.Browsable(False), _
    ComponentModel.Description("Obtiene la lista de Ids de años seleccionados en formato cadena.")> _
    Public ReadOnly Property ListaIdsAños() As String
        Get
            Return sListaIdsAños
        End Get
    End Property
    Private sListaIdsAños As String

    <ComponentModel.Browsable(False), _
    ComponentModel.Description("Obtiene la lista de Ids de años seleccionados en una colección.")> _
    Public ReadOnly Property ColeccionIdsAños() As Generic.List(Of Integer)
        Get
            Return myColeccionIdsAños
        End Get
    End Property
    Private myColeccionIdsAños As New Generic.List(Of Integer)

    <ComponentModel.Browsable(True), _
    ComponentModel.DefaultValue(","c), _
    ComponentModel.Description("Obtiene o establece el carácter que separará los Ids en la lista.")> _
    Public Property SeparadorCadenaIds() As Char
        Get
            Return cSeparador
        End Get
        Set(ByVal value As Char)
            If String.IsNullOrEmpty(value) = True Then
                cSeparador = " "
            Else
                cSeparador = value
            End If
        End Set
    End Property
    Private cSeparador As Char = ","
    ''' <summary>
    ''' Shared by both Genera methods and replaced with a new builder at the start of each call, so
    ''' nothing carries over between them.
    ''' </summary>
    Private myStringBuilder As Text.StringBuilder

    <ComponentModel.Browsable(False), _
    ComponentModel.Description("Obtiene si el cheked año esta cheked o no.")> _
    Public ReadOnly Property ChekedAño() As Boolean
        Get
            Return uxCheckBoxAño.Checked
        End Get
    End Property

    <ComponentModel.Browsable(False), _
    ComponentModel.Description("Obtiene si el cheked plan esta cheked o no.")> _
    Public ReadOnly Property ChekedPlan() As Boolean
        Get
            Return uxCheckBoxPlanes.Checked
        End Get
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece si se puede seleccionar uno o varios planes.")> _
    Public Property ModoSeleccion() As ModoSeleccionPlanes
        Get
            Return iModoSeleccion
        End Get
        Set(ByVal value As ModoSeleccionPlanes)
            iModoSeleccion = value
        End Set
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el objeto CheckBox de años."), _
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property CheckBoxAño() As CheckBox
        Get
            Return uxCheckBoxAño
        End Get
        Set(ByVal value As CheckBox)
            uxCheckBoxAño = value
        End Set
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el objeto CheckBox de planes."), _
   ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property CheckBoxPlan() As CheckBox
        Get
            Return uxCheckBoxPlanes
        End Get
        Set(ByVal value As CheckBox)
            uxCheckBoxPlanes = value
        End Set
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece la visibilidad del objeto CheckBox de Activos")> _
    Public Property CheckBoxActivosVisible() As Boolean
        Get
            Return uxCheckBoxActivos.Visible
        End Get
        Set(ByVal value As Boolean)
            uxCheckBoxActivos.Visible = value
        End Set
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece la visibilidad del objeto CheckBox de Propios.")> _
    Public Property CheckBoxPropiosVisible() As Boolean
        Get
            Return uxCheckBoxPropios.Visible
        End Get
        Set(ByVal value As Boolean)
            uxCheckBoxPropios.Visible = value
        End Set
    End Property

    <ComponentModel.Browsable(True), _
    ComponentModel.Description("Obtiene o establece el tipo de plan que se utilizará en la consulta de planes formativos." & _
                               "Su valor por defecto es -1 que indica que saldrán los de tódos los tipos.")> _
    Public Property TipoPlan() As Integer
        Get
            Return iTipoPlan
        End Get
        Set(ByVal value As Integer)
            iTipoPlan = value
        End Set
    End Property
    ''' <summary>
    ''' Any value other than -1 is sent to the plan procedure under NombreParametroTipoPlan; -1
    ''' leaves the parameter out entirely.
    ''' </summary>
    Private iTipoPlan As Integer = -1
#End Region

    Private Sub FiltroPlanes_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load
        ' Plans are not loaded here. The plan list stays empty until a filter checkbox is clicked,
        ' the year list is used, or MarcaAños or DesmarcaAños runs.
        Try
            ' Obtenemos una referencia al formulario que contiene el control.
            myForm = Me.FindForm
            ' Esta instrucciñon sirve para mostrar o esconder el control
            ' en tiempo de diseño a voluntad del programador.
            If Process.GetCurrentProcess.ProcessName = "devenv" Then
                Me.BackColor = Color.Transparent
                uxCheckBoxActivos.BackColor = Color.Transparent
                uxCheckBoxAño.BackColor = Color.Transparent
                uxCheckBoxPlanes.BackColor = Color.Transparent
                uxCheckBoxPropios.BackColor = Color.Transparent
            End If
            'Obtenemos la tabla de años.
            myDataTableAños = Recursos.Comun.Datos.Select(NombreProcSelectAños)
            ControlUX.CargaCheckedListBox(uxCheckedListBoxAño, myDataTableAños, sNombreCampoAños)
            ' With CheckOnClick a single click toggles an item, so the MouseUp handlers that
            ' follow already see the new checked state.
            uxCheckedListBoxAño.CheckOnClick = True
            uxCheckedListBoxPlanes.CheckOnClick = True
            ' CheckBox raises CheckedChanged before Click, so uxCheckBoxAño_CheckedChanged has
            ' rebuilt the year ids before this handler reloads the plans with them.
            AddHandler uxCheckBoxActivos.Click, AddressOf CargarDatos
            AddHandler uxCheckBoxPropios.Click, AddressOf CargarDatos
            AddHandler uxCheckBoxAño.Click, AddressOf CargarDatos
        Catch ex As Exception
            ' Exceptions are swallowed. They are logged only at run time, so failed database calls
            ' in the designer stay silent.
            If Process.GetCurrentProcess.ProcessName <> "devenv" Then
                Recursos.Comun.ControlErrores.LogModulo(ex, Me)
            End If
        End Try
    End Sub

    Private Sub uxCheckBoxAño_CheckedChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles uxCheckBoxAño.CheckedChanged
        ' The year list is usable only while the year filter is on. GeneraIdsAño empties the year
        ' ids when the filter is off, so CargarDatos then sends no year parameter.
        uxCheckedListBoxAño.Enabled = uxCheckBoxAño.Checked
        GeneraIdsAño()
    End Sub

    Private Sub uxCheckBoxPlanes_CheckedChanged(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) Handles uxCheckBoxPlanes.CheckedChanged
        ' Unlike the year checkbox, this does not reload the plans; it only rebuilds or clears the
        ' plan ids.
        uxCheckedListBoxPlanes.Enabled = uxCheckBoxPlanes.Checked
        GeneraIdsPlan()
    End Sub

    Private Sub uxCheckedListBoxAño_KeyUp(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxCheckedListBoxAño.KeyUp
        ' Runs on every key release, navigation keys included, so each one rebuilds the year ids
        ' and queries the plans again.
        If uxCheckBoxAño.Checked = True Then
            GeneraIdsAño()
            CargarDatos()
        End If
    End Sub

    Private Sub uxCheckedListBoxAño_MouseUp(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxCheckedListBoxAño.MouseUp
        If uxCheckBoxAño.Checked = True Then
            GeneraIdsAño()
            CargarDatos()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so CheckedIndices still lists only the
    ''' previous checks. The id rebuild is therefore left to MouseUp and KeyUp.
    ''' </summary>
    Private Sub uxCheckedListBoxPlanes_ItemCheck(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles uxCheckedListBoxPlanes.ItemCheck
        Dim i As Integer
        'Si sólo es modo uno, solo se podrá seleccionar un plan, por lo tanto, desmarca el resto.
        If iModoSeleccion = ModoSeleccionPlanes.Uno Then
            ' SetItemChecked re-enters this handler. The flag stops the nested calls from starting
            ' their own unchecking loop.
            If bDeshabilitaCheck = False Then
                bDeshabilitaCheck = True
                ' In Uno mode every item checked so far is unchecked, and the item being changed
                ' then takes its new value. This leaves at most that one plan checked.
                For Each i In uxCheckedListBoxPlanes.CheckedIndices
                    uxCheckedListBoxPlanes.SetItemChecked(i, False)
                Next
                bDeshabilitaCheck = False
            End If
        End If
        ' Set for user and programmatic checks alike, including the nested calls from the loop
        ' above.
        bHaciendoCheck = True
    End Sub

    Private Sub uxCheckedListBoxPlanes_KeyUp(ByVal sender As Object, _
                                             ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxCheckedListBoxPlanes.KeyUp
        If uxCheckBoxPlanes.Checked = True Then
            GeneraIdsPlan()
        End If
        ' The event is raised even when the plan filter is off. In that case the id lists it
        ' exposes are empty.
        If bHaciendoCheck Then
            RaiseEvent ItemCheck(sender, New EventArgs)
            bHaciendoCheck = False
        End If
    End Sub

    Private Sub uxCheckedListBoxPlanes_MouseUp(ByVal sender As Object, _
                                               ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxCheckedListBoxPlanes.MouseUp
        If uxCheckBoxPlanes.Checked = True Then
            GeneraIdsPlan()
        End If
        If bHaciendoCheck Then
            RaiseEvent ItemCheck(sender, New EventArgs)
            bHaciendoCheck = False
        End If
    End Sub

    ''' <summary>Cargamos los datos de planes formativos.</summary>
    Private Sub CargarDatos()
        ' Builds the parameter set from the current filter state, runs the plan procedure and
        ' refills the plan list. The previous plan checks are lost on reload, and the plan id
        ' lists keep their old values until GeneraIdsPlan runs again.
        Dim oGestorParametros As New Recursos.Comun.Datos.GestorParametros
        If uxCheckBoxActivos.Checked = True Then
            ' When Activos is unchecked the parameter is left out rather than sent as 0, so the
            ' value sent here is always 1.
            oGestorParametros.Add(sNombreParametroActivos, IIf(uxCheckBoxActivos.Checked, 1, 0))
        End If
        ' Unlike Activos, this parameter is always sent, as 1 or 0.
        oGestorParametros.Add(sNombreParametroPropios, IIf(uxCheckBoxPropios.Checked, 1, 0))
        If uxCheckBoxAño.Checked Then
            ' sListaIdsAños is the separator-joined string built by GeneraIdsAño. It can be an
            ' empty string when the year filter is on but no year is checked.
            oGestorParametros.Add(sNombreParametroListaIdsAños, sListaIdsAños)
        End If
        'Parámetros de usuario.
        oGestorParametros.Add("@idusuario", Recursos.Declaraciones.GLOBAL_IdUsuario)
        oGestorParametros.Add("@idtipousuario", Recursos.Declaraciones.GLOBAL_IdTipoUsuario)
        If iTipoPlan <> -1 Then
            oGestorParametros.Add(sNombreParametroTipoPlan, iTipoPlan)
        End If
        myDataTablePlanes = Recursos.Comun.Datos.Select(NombreProcSelectPlanes, oGestorParametros)
        ' The old items are cleared first so the list matches the new table row for row, which
        ' GeneraIdsPlan and MarcaPlanes rely on.
        uxCheckedListBoxPlanes.Items.Clear()
        ControlUX.CargaCheckedListBox(uxCheckedListBoxPlanes, myDataTablePlanes, sNombreCampoPlanes)
    End Sub

    ''' <summary>Sobrecarga de carga de datos.</summary>
    Private Sub CargarDatos(ByVal sender As Object, _
                            ByVal e As System.EventArgs)
        ' Matches the EventHandler signature so the filter checkboxes' Click events can be
        ' attached to it in Load.
        CargarDatos()
    End Sub

    Private Sub GeneraIdsPlan()
        Dim iIdPlan As Integer
        ' The collection and the string are reset before the filter check, so a disabled filter
        ' always yields an empty selection.
        myColeccionIdsPlanes.Clear()
        sListaIdsPlanes = String.Empty
        If uxCheckBoxPlanes.Checked = False Then
            Exit Sub
        End If
        myStringBuilder = New Text.StringBuilder
        For Each iIndex As Integer In uxCheckedListBoxPlanes.CheckedIndices
            'Comprobamos si el plan está chequeado
            iIdPlan = myDataTablePlanes.Rows(iIndex).Item(sNombreCampoIdPlanes)
            myColeccionIdsPlanes.Add(iIdPlan)
            myStringBuilder.Append(CStr(iIdPlan))
            ' Each id is followed by the separator, for example checked ids 4 and 9 with ',' give
            ' "4,9,". The trailing separator is trimmed below.
            myStringBuilder.Append(cSeparador)
        Next
        ' A nonzero length converts to True. With nothing checked the builder is empty, and
        ' sListaIdsPlanes stays String.Empty.
        If myStringBuilder.ToString.Length Then
            'Elimina el último carácter (separador).
            myStringBuilder.Remove(myStringBuilder.Length - 1, 1)
            sListaIdsPlanes = myStringBuilder.ToString
        End If
    End Sub

    Private Sub GeneraIdsAño()
        Dim iIdAño As Integer
        myColeccionIdsAños.Clear()
        sListaIdsAños = String.Empty
        If uxCheckBoxAño.Checked = False Then
            Exit Sub
        End If
        myStringBuilder = New Text.StringBuilder
        For Each iIndex As Integer In uxCheckedListBoxAño.CheckedIndices
            'Comprobamos si el año está chequeado
            iIdAño = myDataTableAños.Rows(iIndex).Item(sNombreCampoIdAños)
            myColeccionIdsAños.Add(iIdAño)
            myStringBuilder.Append(CStr(iIdAño))
            myStringBuilder.Append(cSeparador)
        Next
        ' For example, checked years with ids 3 and 7 give "3,7," and then "3,7". With no year
        ' checked the string stays empty.
        If myStringBuilder.ToString.Length Then
            'Elimina el último carácter (separador).
            myStringBuilder.Remove(myStringBuilder.Length - 1, 1)
            sListaIdsAños = myStringBuilder.ToString
        End If
    End Sub

    ''' <summary>Marca los años de la cadena de Ids que se le pasa por parámetro utilizando como 
    '''          filtro el carácter delimitador especificado.</summary>
    ''' <param name="cadenaIds">Cadena de Ids a marcar en el control de años.</param>
    ''' <param name="delimitador">Carácter que hará de separador para leer cada valor.</param>
    ''' <remarks>Carga los datos en el control de planes.</remarks>
    Public Sub MarcaAños(ByVal cadenaIds As String, _
                         ByVal delimitador As String)
        Dim sIdAño As String
        Dim drArray As DataRow
        ' Only the first character of delimitador is used. Ids are compared as strings against
        ' each row's id, so " 5" with a space does not match 5, and ids with no matching row are
        ' ignored.
        For Each sIdAño In cadenaIds.Split(CChar(delimitador))
            For Each drArray In myDataTableAños.Rows()
                'Comprobamos el Id de dicho año.
                If CStr(drArray.Item(sNombreCampoIdAños)) = sIdAño Then
                    ' The row's position in the table is used as the list index, which relies on
                    ' the list having been loaded from this table in row order.
                    uxCheckedListBoxAño.SetItemChecked(myDataTableAños.Rows.IndexOf(drArray), True)
                    Exit For
                End If
            Next
        Next
        ' The year ids are rebuilt and the plans reloaded even when the year filter checkbox is
        ' off. In that case the ids stay empty and no year parameter is sent, so the checks made
        ' here do not filter the plans.
        GeneraIdsAño()
        CargarDatos()
    End Sub

    Public Sub MarcaAños(ByVal cadenaIds As String)
        ' Uses a comma as the separator, whatever SeparadorCadenaIds is set to.
        MarcaAños(cadenaIds, ",")
    End Sub

    Public Sub DesmarcaAños(ByVal cadenaIds As String, _
                            ByVal delimitador As String)
        Dim sIdAño As String
        Dim drArray As DataRow
        For Each sIdAño In cadenaIds.Split(CChar(delimitador))
            For Each drArray In myDataTableAños.Rows()
                'Comprobamos el Id de dicho año.
                If CStr(drArray.Item(sNombreCampoIdAños)) = sIdAño Then
                    ' Unchecks by row position, the same way MarcaAños checks.
                    uxCheckedListBoxAño.SetItemChecked(myDataTableAños.Rows.IndexOf(drArray), False)
                    Exit For
                End If
            Next
        Next
        GeneraIdsAño()
        ' The plans are reloaded even when no id matched, and any plan checks are cleared by the
        ' reload.
        CargarDatos()
    End Sub

    Public Sub DesmarcaAños(ByVal cadenaIds As String)
        DesmarcaAños(cadenaIds, ",")
    End Sub

    Public Sub MarcaPlanes(ByVal cadenaIds As String, _
                           ByVal delimitador As String)
        Dim sId As String
        Dim drArray As DataRow
        For Each sId In cadenaIds.Split(CChar(delimitador))
            ' Searches the plans currently loaded. Before the first CargarDatos the table is
            ' empty, so nothing is checked.
            For Each drArray In myDataTablePlanes.Rows()
                'Comprobamos el Id de dicho plan.
                If CStr(drArray.Item(sNombreCampoIdPlanes)) = sId Then
                    ' Checking from code also runs the plan ItemCheck handler. In Uno mode this
                    ' clears earlier checks, so with several ids only the last matched plan stays
                    ' checked, and bHaciendoCheck is left set, so this control's ItemCheck event
                    ' is raised on the next mouse or key release in the plan list.
                    uxCheckedListBoxPlanes.SetItemChecked(myDataTablePlanes.Rows.IndexOf(drArray), True)
                    Exit For
                End If
            Next
        Next
        ' Only the plan ids are rebuilt, and they stay empty if the plan filter checkbox is off.
        ' The plan list is not reloaded.
        GeneraIdsPlan()
    End Sub

    Public Sub MarcaPlanes(ByVal cadenaIds As String)
        MarcaPlanes(cadenaIds, ",")
    End Sub

    Public Sub DesmarcaPlanes(ByVal cadenaIds As String, _
                              ByVal delimitador As String)
        Dim sId As String
        Dim drArray As DataRow
        For Each sId In cadenaIds.Split(CChar(delimitador))
            For Each drArray In myDataTablePlanes.Rows()
                'Comprobamos el Id de dicho plan.
                If CStr(drArray.Item(sNombreCampoIdPlanes)) = sId Then
                    ' Unchecking also goes through the plan ItemCheck handler and leaves
                    ' bHaciendoCheck set, as in MarcaPlanes.
                    uxCheckedListBoxPlanes.SetItemChecked(myDataTablePlanes.Rows.IndexOf(drArray), False)
                    Exit For
                End If
            Next
        Next
        GeneraIdsPlan()
    End Sub

    Public Sub DesmarcaPlanes(ByVal cadenaIds As String)
        DesmarcaPlanes(cadenaIds, ",")
    End Sub

    'Tablas de datos.
    Private myDataTableAños As New DataTable
    ''' <summary>
    ''' Replaced on every CargarDatos, so row indices stay valid only until the next reload of the
    ''' plan list.
    ''' </summary>
    Private myDataTablePlanes As New DataTable

End Class
