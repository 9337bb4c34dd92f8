' A WinForms combo box that configures itself once, lazily, the first time it is painted, its
' owning GalvaraForm raises BeforeLoad, or its parent repaints, with the bCargado flag guarding
' that one-time setup. At run time the setup can fill a yes/no list, load rows through the stored
' procedure in ProcSelect via CargaCombo, attach shared key-press and lost-focus handlers, and
' then reapply any Text or SelectedValue assigned before setup. The nested CustomTableI collection
' raises CustomTableChanged whenever rows are added, inserted, replaced, removed, sorted or
' edited. While UsarCustomTable is on, the combo answers that event by rebuilding a two-column
' DataTable and binding to it. The control also clears its own selection and shows a "keep data
' for the next record" marker through an ErrorProvider icon.
Imports System.ComponentModel
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Declaraciones

Public Class ComboBoxI

    Inherits ComboBox
    Implements IControlBorrable
    Implements IControlMantenerDatos

    ' ---------------------------------------------------------------------------
    ' Declaraciones
    ' ---------------------------------------------------------------------------

    ' ***************************************************************************
    ' Propiedades de acceso a datos
    ' ***************************************************************************

    <Description("Obtiene o establece si el control cargará los datos automáticamente."), Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False)> _
    Public Property AutoCargarDatos() As Boolean
        Get
            ' Only read during the one-time setup in ComboBoxI_Paint, so setting it after bCargado
            ' becomes True does not trigger a load.
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Must be non-empty when CargaDatos runs; otherwise CargaDatos throws and logs its own
    ''' exception instead of loading.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos."), Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal value As String)
            sProcSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to CargaCombo as the display column for the stored procedure's rows.
    ''' </summary>
    <Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos."), Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal value As String)
            sMiembroMostrar = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to CargaCombo as the value column for the stored procedure's rows.
    ''' </summary>
    <Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos."), Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal value As String)
            sMiembroValor = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded unchanged to CargaCombo alongside the display and value members.
    ''' </summary>
    <Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados."), Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False)> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return bAnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            bAnadirElementoSinAsignar = value
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write the parameters held inside this collection;
    ''' CargaDatos hands CargaCombo the result of Parametros.Clonar rather than the collection
    ''' itself.
    ''' </summary>
    <Description("Colección de parámetros del procedimiento Select."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
     Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property ParametrosSelect() As MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property

    ' ***************************************************************************
    ' Constantes para la gestión de nombre-valor
    ' ***************************************************************************

    Public Const sCadenaNombre As String = "Nombre"
    ''' <summary>
    ''' Column names of the DataTable built from CustomTable, also assigned as DisplayMember and
    ''' ValueMember, so display text comes from Nombre and SelectedValue from Valor.
    ''' </summary>
    Public Const sCadenaValor As String = "Valor"

    ' ***************************************************************************
    ' Metodos de evento fuertemente tipados
    ' ***************************************************************************

    Public Event UseCustomTableChanged(ByVal sender As Object, ByVal e As EventArgs)

    ' ***************************************************************************
    ' Propiedades de la clase
    ' ***************************************************************************

    Private WithEvents myParentControl As Control
    ''' <summary>
    ''' Set by CogerFormulario and only when the form is a GalvaraForm; WithEvents lets its
    ''' BeforeLoad event start setup before this control has painted.
    ''' </summary>
    Private WithEvents myForm As GalvaraForm
    ''' <summary>
    ''' One-time setup guard; while False, the Text and SelectedValue setters also record what
    ''' callers assign. It becomes True only at the end of a setup that threw no exception.
    ''' </summary>
    Private bCargado As Boolean
    Private myDataTable As DataTable
    Private bUsarCustomTable As Boolean
    ''' <summary>
    ''' WithEvents binds myCustomTable_CustomTableChanged to whichever instance this field holds, so
    ''' replacing it through CustomTable moves the handler to the new table.
    ''' </summary>
    Private WithEvents myCustomTable As New CustomTableI
    Private myColorFoco As Color = Color.LightCyan
    ''' <summary>
    ''' Starts as the construction-time background and is overwritten on every GotFocus, so
    ''' LostFocus restores the colour in effect just before focus.
    ''' </summary>
    Private myColorFondoAnterior As Color = Me.BackColor
    Private bUsarComboEscribe As Boolean
    Private bSeleccionarSiempre As Boolean
    Private bCambiarColorEnFoco As Boolean
    Private bCargarConSiNo As Boolean
    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroMostrar As String
    Private sMiembroValor As String
    Private bAnadirElementoSinAsignar As Boolean
    Private myGestorParametrosSelect As New MultiDataParametrosSelect
    ''' <summary>
    ''' Captured before setup and reapplied after the setup's data loading, so values assigned early
    ''' are not lost when the list is filled.
    ''' </summary>
    Private sTextInicial As String
    Private mySelectedValueInicial As Object

    ' ***************************************************************************
    ' Propiedades de la interfaz IControlBorrable
    ' ***************************************************************************

    Private bIgnorarBorrarValor As Boolean
    <Browsable(True), DefaultValue(False), Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.")> _
    Public Property IgnorarBorrarValor() As Boolean Implements IControlBorrable.IgnorarBorrarValor
        Get
            Return bIgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            bIgnorarBorrarValor = value
        End Set
    End Property

    ' ***************************************************************************
    ' Propiedades de la interfaz IControlMantenerDatos
    ' ***************************************************************************

    Private bIgnorarMantenerDatos As Boolean
    <Browsable(True), DefaultValue(False), _
     Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.")> _
    Public Property IgnorarMantenerDatos() As Boolean Implements IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, matching the DefaultValue(True) attribute, so the designer only serializes
    ''' it when set to False.
    ''' </summary>
    Private bMantenerDatosParaSiguienteRegistro As Boolean = True
    <Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro."), DefaultValue(True), Browsable(True)> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property

    ' ***************************************************************************
    ' Propiedades sobreescritas de la clase base
    ' ***************************************************************************

    <Browsable(False), Description("Obtiene o establece el texto asociado al control.")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' Before setup the text is remembered for reapplication; setup itself writes Me.Text =
            ' sTextInicial before bCargado is set, which simply stores the same value again.
            MyBase.Text = value
            ' Sólo nos guardamos el valor inicial la primera vez
            If Not bCargado Then
                sTextInicial = value
            End If
        End Set
    End Property

    <Browsable(False), Description("Obtiene o establece el valor de la propiedad miembro especificada por la propiedad System.Windows.Forms.ListControl.ValueMember.")> _
    Public Shadows Property SelectedValue() As Object
        Get
            Return MyBase.SelectedValue
        End Get
        Set(ByVal value As Object)
            ' Because this property shadows rather than overrides, the initial value is captured
            ' only when assigned through a ComboBoxI reference; through a ComboBox or ListControl
            ' reference the base setter runs and nothing is recorded.
            MyBase.SelectedValue = value
            ' Sólo nos guardamos el valor inicial la primera vez
            If Not bCargado Then
                Me.mySelectedValueInicial = value
            End If
        End Set
    End Property

    ' ***************************************************************************
    ' Propiedades nuevas fuertemente tipadas
    ' ***************************************************************************

    <DefaultValue(False), Browsable(True), Description("Cuando está establecido en True habilita el modo de selección mediante escritura.")> _
    Public Property UsarComboEscribe() As Boolean
        Get
            ' Besides the style change in the setter, this flag decides whether setup attaches
            ' Eventos.ComboEscribe to KeyPress and is passed to CargaCombo.
            Return bUsarComboEscribe
        End Get
        Set(ByVal value As Boolean)
            bUsarComboEscribe = value
            ' Only True sets the style to DropDown; False leaves the style as it is.
            If value Then DropDownStyle = ComboBoxStyle.DropDown
        End Set
    End Property

    <DefaultValue(False), Browsable(True), Description("Cuando está establecido en True obliga al control a tener siempre un elemento seleccionado.")> _
    Public Property SeleccionarSiempre() As Boolean
        Get
            ' Used twice: setup attaches Eventos.ComboSeleccionaSiempre to LostFocus, and
            ' BorrarValor selects index 0 instead of -1 when items exist.
            Return bSeleccionarSiempre
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarSiempre = value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As Color
        Get
            ' Applied only while CambiarColorEnFoco is True; the default is LightCyan.
            Return myColorFoco
        End Get
        Set(ByVal value As Color)
            myColorFoco = value
        End Set
    End Property

    <DefaultValue(False), Browsable(True), Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return bCambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            bCambiarColorEnFoco = value
        End Set
    End Property

    <Description("Obtiene o establece si se cargará el combo con los valores Sí - 1, No - 0."), DefaultValue(False), Browsable(True)> _
    Public Property CargarConSiNo() As Boolean
        Get
            Return Me.bCargarConSiNo
        End Get
        Set(ByVal value As Boolean)
            Me.bCargarConSiNo = value
            ' Turning this on empties the custom table at once, while the Sí/No rows are added
            ' only at run time during setup; at design time the style is forced to DropDownList so
            ' the designer shows a fixed list.
            If bCargarConSiNo Then
                myCustomTable.Clear()
                If (GLOBAL_TiempoDiseno) Then
                    Me.DropDownStyle = ComboBoxStyle.DropDownList
                End If
            End If
        End Set
    End Property

    <DefaultValue(False), Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño."), Browsable(True)> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return bUsarCustomTable
        End Get
        Set(ByVal value As Boolean)
            bUsarCustomTable = value
            ' The event is raised even when the value is unchanged, and the control's own handler
            ' either unbinds everything or rebuilds the bound table from CustomTable.
            RaiseEvent UseCustomTableChanged(Me, New EventArgs)
        End Set
    End Property

    <Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño."), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CustomTable() As CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal value As CustomTableI)
            ' Assigning the WithEvents field moves the CustomTableChanged subscription to the new
            ' table before the rebuild is requested.
            myCustomTable = value
            RaiseEvent UseCustomTableChanged(Me, New EventArgs)
        End Set
    End Property

#Region "MIEMBROS PRIVADOS DE LA CLASE"

    ' ========================================================================
    ' Miembros privados que gestionan los eventos
    ' ========================================================================

    Private Sub ComboBoxI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Setup entry point, also called directly with a Nothing PaintEventArgs by the BeforeLoad
        ' and parent-Paint handlers, which is possible because e is never read. Any exception is
        ' logged with myForm, which may still be Nothing.
        Try
            If Not bCargado Then
                CogerFormulario()
                ' At design time the data loading and handler wiring are skipped, but the
                ' ErrorProvider is still configured and the control is marked as loaded.
                If Not GLOBAL_TiempoDiseno Then
                    ' Each Add raises CustomTableChanged, but the rebuild only runs if
                    ' UsarCustomTable was already on; the final UsarCustomTable = True raises
                    ' UseCustomTableChanged, which rebuilds once with both rows, giving the list
                    ' "Sí" (1) and "No" (0).
                    If (bCargarConSiNo) Then
                        Me.DropDownStyle = ComboBoxStyle.DropDownList
                        Me.myCustomTable.Clear()
                        Dim ctr_SI As New CustomTableRow
                        ctr_SI.Nombre = CogerRecurso("ControlUX_TextoSi", "Sí", String.Concat(GLOBAL_Ruta, "\RecursosGalvara.dll"), "Recursos.RecursosGalvara")
                        ctr_SI.Valor = 1
                        Me.myCustomTable.Add(ctr_SI)
                        Dim ctr_NO As New CustomTableRow
                        ctr_NO.Nombre = CogerRecurso("ControlUX_TextoNo", "No", String.Concat(GLOBAL_Ruta, "\RecursosGalvara.dll"), "Recursos.RecursosGalvara")
                        ctr_NO.Valor = 0
                        Me.myCustomTable.Add(ctr_NO)
                        UsarCustomTable = True
                    End If
                    ' Runs after the yes/no rows, so a combo with both flags set also attempts a
                    ' stored-procedure load, which logs an error if ProcSelect is empty.
                    If bAutoCargarDatos Then
                        CargaDatos()
                    End If
                    If (Me.UsarComboEscribe) Then
                        ' Removing before adding keeps at most one subscription of the shared
                        ' handler, because RemoveHandler on a delegate that is not attached does
                        ' nothing.
                        RemoveHandler Me.KeyPress, AddressOf Recursos.Comun.Eventos.ComboEscribe
                        AddHandler Me.KeyPress, AddressOf Recursos.Comun.Eventos.ComboEscribe
                    End If
                    If (bSeleccionarSiempre) Then
                        RemoveHandler Me.LostFocus, AddressOf Eventos.ComboSeleccionaSiempre
                        AddHandler Me.LostFocus, AddressOf Eventos.ComboSeleccionaSiempre
                    End If
                    ' VB's <> treats Nothing as equal to String.Empty, so an unset initial text is
                    ' skipped just like an empty one.
                    If sTextInicial <> String.Empty Then
                        Me.Text = sTextInicial
                    End If
                    ' Applied after Text so that, when both were set before setup, the selected
                    ' value decides the final selection.
                    If mySelectedValueInicial IsNot Nothing Then
                        Me.SelectedValue = mySelectedValueInicial
                    End If
                End If
                ' The ErrorProvider only serves as the keep-data marker; the negative padding
                ' pulls the icon over the control's bottom-right edge, and NeverBlink keeps it
                ' steady.
                myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
                myErrorProvider.SetIconPadding(Me, -8)
                myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                ' Set last, so if any earlier step throws, the Catch skips this line and setup is
                ' retried on the next paint or BeforeLoad.
                bCargado = True
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only locates the form so that myForm's BeforeLoad can be handled; the full setup still waits
    ''' for a paint or BeforeLoad.
    ''' </summary>
    Private Sub ComboBoxI_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BindingContextChanged
        If Not GLOBAL_TiempoDiseno Then
            ' Tb puede ser que el control se haya cargado antes de especificar el ProcSelect. Comprobamos esto con el parámetro bCargado
            If Not bCargado Then
                CogerFormulario()
            End If
        End If
    End Sub

    Private Sub ComboBoxI_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ParentChanged
        ' Tracking the parent through a WithEvents field lets the container's Paint start setup
        ' and moves that subscription whenever the control is re-parented.
        myParentControl = Me.Parent
    End Sub

    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        If Not GLOBAL_TiempoDiseno Then
            ' Tb puede ser que el control se haya cargado antes de especificar el ProcSelect. Comprobamos esto con el parámetro bCargado
            If Not bCargado Then
                ' Runs the full setup when the owning GalvaraForm raises BeforeLoad, which can
                ' happen before the combo itself has been painted.
                ComboBoxI_Paint(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub myParentControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles myParentControl.Paint
        If Not GLOBAL_TiempoDiseno Then
            ' Tb puede ser que el control se haya cargado antes de especificar el ProcSelect. Comprobamos esto con el parámetro bCargado
            If Not bCargado Then
                ' Covers a combo whose container repaints before the combo paints, so setup does
                ' not wait for the combo's own Paint.
                ComboBoxI_Paint(Me, Nothing)
            End If
        End If
    End Sub


    Private Sub myCustomTable_CustomTableChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCustomTable.CustomTableChanged
        ' Ignored while UsarCustomTable is off, so rows edited in that state change nothing until
        ' the flag is turned on.
        If (bUsarCustomTable) Then
            ' The data source is cleared before DisplayMember and ValueMember are reassigned. The
            ' columns are created without a type and so hold strings: a row with Valor 1 is stored
            ' as "1", which is then what SelectedValue returns.
            Me.DataSource = Nothing
            myDataTable = New DataTable
            myDataTable.Columns.Add(New DataColumn(sCadenaNombre))
            myDataTable.Columns.Add(New DataColumn(sCadenaValor))
            Dim ct As CustomTableRow
            Dim dr As DataRow
            For Each ct In myCustomTable
                dr = myDataTable.NewRow
                dr.Item(sCadenaNombre) = ct.Nombre
                dr.Item(sCadenaValor) = ct.Valor
                myDataTable.Rows.Add(dr)
            Next
            Me.DisplayMember = sCadenaNombre
            Me.ValueMember = sCadenaValor
            Me.DataSource = myDataTable
        End If
    End Sub

    Private Sub ComboBoxI_UseCustomTableChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.UseCustomTableChanged
        ' Turning the mode off unbinds and clears both members; turning it on rebuilds from the
        ' current rows through the same routine as a table change.
        If (bUsarCustomTable = False) Then
            Me.DataSource = Nothing
            Me.DisplayMember = Nothing
            Me.ValueMember = Nothing
        Else
            myCustomTable_CustomTableChanged(Me, New EventArgs)
        End If
    End Sub

    Private Sub ComboBoxI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' The background is recorded on every focus gain, whether or not CambiarColorEnFoco is
        ' set, so LostFocus always has the latest colour to restore.
        myColorFondoAnterior = Me.BackColor
        If (bCambiarColorEnFoco) Then
            Me.BackColor = myColorFoco
        End If
    End Sub

    Private Sub ComboBoxI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If (bCambiarColorEnFoco) Then
            Me.BackColor = myColorFondoAnterior
        End If
    End Sub


#End Region

#Region "METODOS PUBLICOS DE LA CLASE"

    ' ***************************************************************************
    ' Metodos de la clase
    ' ***************************************************************************

    Public Overridable Sub CargaDatos()
        ' Overridable loader; it needs both a global connection and a ProcSelect. When either is
        ' missing, the exception thrown at the end is caught and logged by LogModulo rather than
        ' reaching the caller.
        Try
            Me.Cursor = Cursors.WaitCursor
            If GLOBAL_Conexion IsNot Nothing AndAlso Not String.IsNullOrEmpty(sProcSelect) Then
                ' Cargamos los datos
                CargaCombo(Me, sProcSelect, sMiembroMostrar, sMiembroValor, UsarComboEscribe, bAnadirElementoSinAsignar, "", _
                           myGestorParametrosSelect.Parametros.Clonar)
            Else
                ' Also reached when GLOBAL_Conexion is Nothing, even though the message only names
                ' ProcSelect.
                Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If
        Catch ex As Exception
            LogModulo(ex, Me)
        Finally
            ' Restores the default cursor rather than whichever cursor was set before the call.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Coge el formulario al que pertenece el control y prepara los eventos necesarios.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CogerFormulario()
        ' Looks up the form only once. TryCast leaves myForm as Nothing when the form is not a
        ' GalvaraForm. In that case BeforeLoad is never handled and setup depends on Paint
        ' events.
        If myForm Is Nothing Then
            ' FindForm returns Nothing while the control is not yet inside a form; myForm then
            ' stays Nothing and the lookup is retried on the next call.
            Dim frm As Form = Me.FindForm
            If frm IsNot Nothing Then
                myForm = TryCast(frm, GalvaraForm)
            End If
        End If
    End Sub

#End Region

#Region "INTERFAZ IControlBorrable"

    ' ***************************************************************************
    ' Miembros implementados de la interfaz IControlBorrable
    ' ***************************************************************************

    ''' <summary>
    ''' Borra los datos del control, dejándolo sin valor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BorrarValor() Implements IControlBorrable.BorrarValor
        ' With SeleccionarSiempre and three items, the first item is selected; with an empty list,
        ' or without that flag, the selection is cleared to -1.
        If IgnorarBorrarValor = False Then
            If Me.SeleccionarSiempre AndAlso Me.Items.Count > 0 Then
                Me.SelectedIndex = 0
            Else
                Me.SelectedIndex = -1
            End If
        End If
    End Sub

#End Region

#Region "INTERFAZ IControlMantenerDatos"

    ''' <summary>
    ''' Created per control and configured during setup; the icon is loaded lazily the first time
    ''' the marker is shown.
    ''' </summary>
    Private myErrorProvider As New ErrorProvider
    Private bIconoErrorProviderCreado As Boolean

    ''' <summary>
    ''' Permite mostrar un aviso al usuario indicándole que el dato se conservará para el siguiente registro.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MostrarAvisoMantenerDatos() Implements IControlMantenerDatos.MostrarAvisoMantenerDatos
        ' The icon is converted from a resource bitmap only once per control, guarded by
        ' bIconoErrorProviderCreado.
        If Not bIconoErrorProviderCreado Then
            myErrorProvider.Icon = ConvierteBitmapAIcono(GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"))
            bIconoErrorProviderCreado = True
        End If
        ' A non-empty message makes the ErrorProvider show its icon with this text as the tooltip;
        ' OcultarAvisoMantenerDatos hides it by setting an empty message.
        myErrorProvider.SetError(Me, CogerRecurso("ToolTipMantenerDato", _
                                                  "Se mantendrá este dato al introducir el siguiente registro", _
                                                  System.Reflection.Assembly.GetExecutingAssembly, "Recursos.RecursosGalvara"))
    End Sub

    ''' <summary>
    ''' Permite ocultar el aviso al usuario indicándole que el dato se conservará para el siguiente registro.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OcultarAvisoMantenerDatos() Implements IControlMantenerDatos.OcultarAvisoMantenerDatos
        ' Blanquea el mensaje del ErrorProvider
        myErrorProvider.SetError(Me, String.Empty)
    End Sub

#End Region

#Region "CLASES CustomTableI"

    ''' <summary>
    ''' A row collection with change notification: Add and Insert subscribe to each row's
    ''' CustomTableRowChanged, so editing a row's Nombre or Valor also surfaces as
    ''' CustomTableChanged on the collection.
    ''' </summary>
    Public NotInheritable Class CustomTableI
        Inherits CollectionBase

        ' ***************************************************************************
        ' Declaración de tipos de los manejadores de eventos
        ' ***************************************************************************

        Public Delegate Sub CustomTableChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CustomTableChanged As CustomTableChangedEventHandler

        ''' <summary>
        ''' The getter casts the stored object back to CustomTableRow; the setter replaces the entry
        ''' and raises CustomTableChanged.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CustomTableRow
            Get
                Return CType(List(index), CustomTableRow)
            End Get
            Set(ByVal value As CustomTableRow)
                List(index) = value
                RaiseEvent CustomTableChanged(Me, New EventArgs)
            End Set
        End Property

        ''' <summary>
        ''' Returns the index that List.Add reports for the new row, after subscribing to the row
        ''' and raising the change event.
        ''' </summary>
        Public Overloads Function Add(ByVal value As CustomTableRow) As Integer
            ' Para casos sencillos, usamos las facilidades de .NET
            Dim iIndice As Integer = List.Add(value)
            ' Gestionamos el evento de cambio del elemento añadido
            AddHandler value.CustomTableRowChanged, AddressOf OnCustomTableRowChanged
            ' Lanzamos el evento.
            RaiseEvent CustomTableChanged(Me, New System.EventArgs)
            Return iIndice
        End Function

        Public Overloads Function Insert(ByVal index As Integer, ByVal value As CustomTableRow) As Integer
            ' Para casos sencillos, usamos las facilidades de .NET
            List.Insert(index, value)
            ' Gestionamos el evento de cambio del elemento insertado
            AddHandler value.CustomTableRowChanged, AddressOf OnCustomTableRowChanged
            ' Lanzamos el evento.
            RaiseEvent CustomTableChanged(Me, New System.EventArgs)
        End Function

        Public Overloads Function Remove(ByVal value As CustomTableRow) As Integer
            ' Para casos sencillos, usamos las facilidades de .NET
            List.Remove(value)
            ' Lanzamos el evento.
            RaiseEvent CustomTableChanged(Me, New System.EventArgs)
        End Function

        ''' <summary>
        ''' Sorts InnerList directly with ComparadorFilas, ordering rows by Nombre, then raises a
        ''' single change event; for example, rows "Sí", "No" become "No", "Sí".
        ''' </summary>
        Public Overloads Sub Sort(ByVal value As CustomTableRow)
            ' Para casos sencillos, usamos las facilidades de .NET
            InnerList.Sort(New ComparadorFilas)
            ' Lanzamos el evento.
            RaiseEvent CustomTableChanged(Me, New System.EventArgs)
        End Sub

        Public Overloads Function Contains(ByVal value As CustomTableRow) As Integer
            ' Para casos sencillos, usamos las facilidades de .NET
            Return List.Contains(value)
        End Function

        Public Overloads Function IndexOf(ByVal value As CustomTableRow) As Integer
            ' Para casos sencillos, usamos las facilidades de .NET
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Uses String.Compare with its default culture-sensitive, case-sensitive rules, under
        ''' which a Nothing name orders before any other string.
        ''' </summary>
        Private NotInheritable Class ComparadorFilas
            Implements IComparer
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Return String.Compare(CType(x, CustomTableRow).Nombre, CType(y, CustomTableRow).Nombre)
            End Function
        End Class

        ''' <summary>
        ''' Forwards any row edit as a change of the whole collection, so a bound combo rebuilds its
        ''' table.
        ''' </summary>
        Private Sub OnCustomTableRowChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Lanzamos el evento.
            RaiseEvent CustomTableChanged(Me, New EventArgs)
        End Sub

    End Class

    ''' <summary>
    ''' Holds one name-value pair; Nombre starts as "" and Valor as 0.
    ''' </summary>
    Public NotInheritable Class CustomTableRow

        Private sNombre As String = ""
        Private iValor As Integer = 0

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Assigns the fields directly, so constructing a row raises no CustomTableRowChanged
        ''' event.
        ''' </summary>
        Public Sub New(ByVal nombre As String, ByVal valor As Integer)
            Me.sNombre = nombre
            Me.iValor = valor
        End Sub
        ' ***************************************************************************
        ' Declaración de tipos de los manejadores de eventos
        ' ***************************************************************************

        Public Delegate Sub CustomTableRowChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CustomTableRowChanged As CustomTableRowChangedEventHandler

        ' ***************************************************************************
        ' Propiedades de la clase
        ' ***************************************************************************
        Public Property Nombre() As String
            Get
                Return sNombre
            End Get
            Set(ByVal value As String)
                ' Raises the change event on every assignment, even when the value is unchanged.
                Me.sNombre = value
                RaiseEvent CustomTableRowChanged(Me, New EventArgs)
            End Set
        End Property

        Public Property Valor() As Integer
            Get
                Return iValor
            End Get
            Set(ByVal value As Integer)
                Me.iValor = value
                RaiseEvent CustomTableRowChanged(Me, New EventArgs)
            End Set
        End Property

    End Class

#End Region

    ''' <summary>
    ''' ByRef lets a handler of this delegate replace the DataTable instance that the caller's
    ''' variable refers to.
    ''' </summary>
    Public Delegate Sub CargarDatos(ByRef dataTable As DataTable)

End Class
