' Extends the WinForms ListBox so it can be filled in two ways: from a list of name-value rows
' edited in the designer, or from a stored procedure run once through
' Comun.ControlUX.CargaListBox. An edit to a CustomTableRow raises CustomTableChanged on its
' CustomTableI, and while UsarCustomTable is True the control then rebuilds a two-column DataTable
' and binds to it. Database loading waits for the first of three triggers: the control's Paint,
' its parent's Paint, or the host form's BeforeLoad. bCargado makes that load run once. The
' control also tints its background on focus and uses an ErrorProvider icon to mark the keep-data
' feature.
Option Strict On
Option Explicit On

Imports Recursos.Comun.Datos
Imports Recursos.ControlesUsuarioBases
Imports System.ComponentModel

''' <summary>
''' Clase de control de ListBox
''' </summary>
''' <remarks>
''' Utilizar la propiedad CustomTable en el entorno del diseñador para añadir los elementos que se quieren precargados en el control.
''' </remarks>
Public Class ListBoxI
    Inherits ListBox
    Implements Recursos.Comun.ControlUX.IControlBorrable
    Implements Comun.ControlUX.IControlMantenerDatos


#Region " Tabla personalizada "

    ''' <summary>
    ''' Raised when UsarCustomTable is set or the CustomTable collection is replaced; the control
    ''' handles it itself to bind or unbind the custom rows.
    ''' </summary>
    Public Delegate Sub UseCustomTableChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event UseCustomTableChanged As UseCustomTableChangedEventHandler

    ''' <summary>
    ''' Tabla personalizada
    ''' </summary>
    Public NotInheritable Class CustomTableI
        Inherits CollectionBase

        ''' <summary>
        ''' The getter casts the stored object, so an index outside 0 to Count-1 throws from the
        ''' underlying list; the setter replaces the slot and raises one CustomTableChanged.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CustomTableRow
            Get
                Return CType(List(index), CustomTableRow)
            End Get

            Set(ByVal Value As CustomTableRow)
                List(index) = Value
                RaiseEvent CustomTableChanged(Me, New EventArgs())
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns the position that List.Add gives the row. It also subscribes to the row's own
        ''' change event, so a later edit of Nombre or Valor raises CustomTableChanged as well.
        ''' </summary>
        Public Function Add(ByVal value As CustomTableRow) As Integer
            Dim i As Integer
            i = List.Add(value)
            AddHandler value.CustomTableRowChanged, New CustomTableRow.CustomTableRowChangedEventHandler(AddressOf OnCustomTableRowChanged)
            RaiseEvent CustomTableChanged(Me, New EventArgs())
            Return i
        End Function

        ''' <summary>
        ''' Rows at index and after move up one position; the inserted row gets the same change
        ''' subscription as in Add.
        ''' </summary>
        Public Function Insert(ByVal index As Integer, ByVal value As CustomTableRow) As Integer
            List.Insert(index, CType(value, CustomTableRow))
            AddHandler value.CustomTableRowChanged, New CustomTableRow.CustomTableRowChangedEventHandler(AddressOf OnCustomTableRowChanged)
            RaiseEvent CustomTableChanged(Me, New EventArgs())
        End Function

        Public Function Remove(ByVal value As CustomTableRow) As Integer
            List.Remove(value)
            RaiseEvent CustomTableChanged(Me, New EventArgs())
        End Function

        ''' <summary>
        ''' Sorts InnerList directly with ComparadorFilas, so the rows are ordered by Nombre and a
        ''' single CustomTableChanged follows the whole sort.
        ''' </summary>
        Public Sub Sort(ByVal value As CustomTableRow)
            InnerList.Sort(New ComparadorFilas)
            RaiseEvent CustomTableChanged(Me, New EventArgs())
        End Sub

        ''' <summary>
        ''' Returns -1 when the row is in the list and 0 when it is not, the numeric form of VB True
        ''' and False, so callers must test the Integer rather than a Boolean.
        ''' </summary>
        Public Function Contains(ByVal value As CustomTableRow) As Integer
            Return CType(IIf(List.Contains(value) = True, -1, 0), Integer)
        End Function

        Public Function IndexOf(ByVal value As CustomTableRow) As Integer
            Return List.IndexOf(value)
        End Function

        Public Delegate Sub CustomTableChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CustomTableChanged As CustomTableChangedEventHandler

        Private NotInheritable Class ComparadorFilas
            Implements IComparer
            ''' <summary>
            ''' String.Compare is culture-sensitive, so "alfa" sorts before "Beta" even though "B"
            ''' has the lower character code; a Nothing Nombre sorts before any string.
            ''' </summary>
            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Return String.Compare(CType(x, CustomTableRow).Nombre, CType(y, CustomTableRow).Nombre)
            End Function
        End Class

        ''' <summary>
        ''' Relays a single row's edit as a change of the whole table, which is what the control
        ''' listens to.
        ''' </summary>
        Private Sub OnCustomTableRowChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CustomTableChanged(Me, New EventArgs())
        End Sub
    End Class


    ''' <summary>
    ''' Fila de la tabla personalizada
    ''' </summary>
    Public NotInheritable Class CustomTableRow

        Public Delegate Sub CustomTableRowChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Event CustomTableRowChanged As CustomTableRowChangedEventHandler

        Private sNombre As String
        ''' <summary>
        ''' Each assignment raises CustomTableRowChanged, even when the value does not change, and
        ''' through the table this rebuilds the bound DataTable.
        ''' </summary>
        Public Property Nombre() As String
            Get
                Return sNombre
            End Get
            Set(ByVal Value As String)
                sNombre = Value
                RaiseEvent CustomTableRowChanged(Me, New EventArgs())
            End Set
        End Property

        Private iValor As Integer
        Public Property Valor() As Integer
            Get
                Return iValor
            End Get
            Set(ByVal Value As Integer)
                iValor = Value
                RaiseEvent CustomTableRowChanged(Me, New EventArgs())
            End Set
        End Property

        ''' <summary>
        ''' Gives a new row an empty name and a value of 0, so the rebuilt DataTable never receives
        ''' a Nothing name from a row made this way.
        ''' </summary>
        Public Sub New()
            sNombre = ""
            iValor = 0
        End Sub

        ''' <summary>
        ''' Assigns the fields directly, so building a row raises no event; the table learns of the
        ''' row when it is added.
        ''' </summary>
        Public Sub New(ByVal nombre As String, ByVal valor As Integer)
            sNombre = nombre
            iValor = valor
        End Sub
    End Class

    ''' <summary>
    ''' Held WithEvents so that the parent's Paint can trigger the first load; ParentChanged points
    ''' it at the current parent.
    ''' </summary>
    Dim WithEvents myParentControl As Control
    ''' <summary>
    ''' Filled by CogerFormulario; WithEvents attaches myForm_BeforeLoad to whichever form is
    ''' assigned here.
    ''' </summary>
    Dim WithEvents myForm As Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' Becomes True at the end of the one-time initialisation in ListBoxI_Paint, and all three load
    ''' triggers check it first.
    ''' </summary>
    Dim bCargado As Boolean
    ''' <summary>
    ''' Column names of the generated DataTable, reused as DisplayMember and ValueMember so that
    ''' binding matches the table.
    ''' </summary>
    Public Const sCadenaNombre As String = "Nombre"
    Public Const sCadenaValor As String = "Valor"
    Dim myDataTable As DataTable
    Dim bUsarCustomTable As Boolean

    <Browsable(True), DefaultValue(False), _
    Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño.")> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return bUsarCustomTable
        End Get
        Set(ByVal Value As Boolean)
            ' Raises UseCustomTableChanged on every assignment, so setting True again rebuilds the
            ' bound table.
            bUsarCustomTable = Value
            RaiseEvent UseCustomTableChanged(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so myCustomTable_CustomTableChanged follows it; assigning a new
    ''' collection through CustomTable moves that handler to the new instance.
    ''' </summary>
    Dim WithEvents myCustomTable As New CustomTableI

    <Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño."), _
    Browsable(True), DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property CustomTable() As CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal Value As CustomTableI)
            myCustomTable = Value
            RaiseEvent UseCustomTableChanged(Me, New EventArgs())
        End Set
    End Property

#End Region


#Region " Atributos "

    Dim myColorFoco As Color = Color.LightCyan
    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), _
    Browsable(True)> _
    Public Property ColorFoco() As Color
        Get
            Return myColorFoco
        End Get
        Set(ByVal value As Color)
            myColorFoco = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as the BackColor at construction and is overwritten on every GotFocus, so LostFocus
    ''' restores the colour that was current when focus arrived.
    ''' </summary>
    Dim myColorFondoAnterior As Color = BackColor
    Dim bCambiarColorEnFoco As Boolean
    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), _
    Browsable(True), DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return bCambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            bCambiarColorEnFoco = value
        End Set
    End Property
    Dim bAutoCargarDatos As Boolean
    <Description("Obtiene o establece si el control cargará los datos automáticamente."), _
    Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False)> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property
    Dim sProcSelect As String
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos."), _
    Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal value As String)
            sProcSelect = value
        End Set
    End Property
    Dim sMiembroMostrar As String
    <Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos."), _
    Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal value As String)
            sMiembroMostrar = value
        End Set
    End Property
    Dim sMiembroValor As String
    <Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos."), _
    Browsable(True), Category("Varios (acceso a datos)")> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal value As String)
            sMiembroValor = value
        End Set
    End Property
    Dim bAnadirElementoSinAsignar As Boolean
    <Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados."), _
    Browsable(True), Category("Varios (acceso a datos)"), DefaultValue(False)> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return bAnadirElementoSinAsignar
        End Get
        Set(ByVal value As Boolean)
            bAnadirElementoSinAsignar = value
        End Set
    End Property
    ''' <summary>
    ''' CargaDatos reads the Parametros of this collection on each load.
    ''' </summary>
    Dim myGestorParametrosSelect As New Recursos.Comun.Datos.MultiDataParametrosSelect
    <Description("Colección de parámetros del procedimiento Select."), Browsable(True), Category("Varios (acceso a datos)"), _
    DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property ParametrosSelect() As Recursos.Comun.Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As Recursos.Comun.Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = value
        End Set
    End Property
    Dim bIgnorarBorrarValor As Boolean
    <Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor."), _
    Browsable(True), DefaultValue(False)> _
    Public Property IgnorarBorrarValor() As Boolean Implements Comun.ControlUX.IControlBorrable.IgnorarBorrarValor
        Get
            Return bIgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            bIgnorarBorrarValor = value
        End Set
    End Property

    Dim bIgnorarMantenerDatos As Boolean
    <Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control."), _
    Browsable(True), DefaultValue(False)> _
    Public Property IgnorarMantenerDatos() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, matching the DefaultValue attribute, so the designer serialises only a
    ''' False setting.
    ''' </summary>
    Dim bMantenerDatosParaSiguienteRegistro As Boolean = True
    <Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro."), _
    Browsable(True), DefaultValue(True)> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property

    ''' <summary>
    ''' One ErrorProvider per control, used only for the keep-data notice; its icon placement is set
    ''' during the first Paint.
    ''' </summary>
    Dim myErrorProvider As New ErrorProvider
    ''' <summary>
    ''' The notice icon is built from a resource bitmap on first use only.
    ''' </summary>
    Dim bIconoErrorProviderCreado As Boolean

#End Region

#Region " Métodos "

    ''' <summary>
    ''' One-time initialisation also reached from the BeforeLoad and parent Paint handlers, which
    ''' pass Nothing for e; this code never reads e. CargaDatos logs its own exceptions, so a failed
    ''' query still lets bCargado become True.
    ''' </summary>
    Private Sub ListBoxI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Not bCargado Then
                If Not GLOBAL_TiempoDiseno AndAlso bAutoCargarDatos Then
                    CargaDatos()
                End If

                ' With BottomRight alignment and a padding of -8 pixels, the icon is drawn inside
                ' the control's lower-right corner rather than beside it.
                myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
                myErrorProvider.SetIconPadding(Me, -8)
                myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

                ' Set last, so an exception in the ErrorProvider setup leaves it False and the
                ' next Paint retries the whole block.
                bCargado = True
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub
    ''' <summary>
    ''' BindingContextChanged fires once the control joins a form's hierarchy, the point at which
    ''' FindForm can return the host form; until loading is done, each firing tries again.
    ''' </summary>
    Private Sub ListBoxI_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            CogerFormulario()
        End If
    End Sub
    Private Sub ListBoxI_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Assigning the WithEvents field moves the Paint subscription to the new parent, or drops
        ' it when the control is removed and Parent is Nothing.
        myParentControl = Parent
    End Sub

    ''' <summary>
    ''' Lets data load before the form is shown, instead of waiting for the control to be drawn.
    ''' </summary>
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            'Llamada manual al evento Paint para cargar los datos del control
            'antes de ejecutarse el formulario.
            ListBoxI_Paint(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Covers controls that are not painted early, for example on a hidden tab, as long as their
    ''' container paints.
    ''' </summary>
    Private Sub myParentControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles myParentControl.Paint
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            'Llamada manual al evento Paint para cargar los datos del control
            'antes de ejecutarse el formulario.
            ListBoxI_Paint(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' DataSource is cleared first so that DisplayMember and ValueMember are set on an unbound
    ''' list, and the new table is bound in the last step. The columns are created without a type
    ''' and so hold strings. For example, rows ("Sí", 1) and ("No", 0) display Sí and No, and
    ''' selecting Sí gives a SelectedValue of "1" as a string.
    ''' </summary>
    Private Sub myCustomTable_CustomTableChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCustomTable.CustomTableChanged
        If bUsarCustomTable Then
            Dim dtrDataTableRow As DataRow
            DataSource = Nothing
            myDataTable = New DataTable()
            myDataTable.Columns.Add(New DataColumn(sCadenaNombre))
            myDataTable.Columns.Add(New DataColumn(sCadenaValor))
            For Each custRow As CustomTableRow In myCustomTable
                dtrDataTableRow = myDataTable.NewRow()
                dtrDataTableRow(sCadenaNombre) = custRow.Nombre
                dtrDataTableRow(sCadenaValor) = custRow.Valor
                myDataTable.Rows.Add(dtrDataTableRow)
            Next
            DisplayMember = sCadenaNombre
            ValueMember = sCadenaValor
            DataSource = myDataTable
        End If
    End Sub

    ''' <summary>
    ''' Turning the mode off only unbinds; the rows stay in myCustomTable and are bound again when
    ''' the mode is turned back on.
    ''' </summary>
    Private Sub ListBoxI_UseCustomTableChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.UseCustomTableChanged
        If Not UsarCustomTable Then
            DataSource = Nothing
        Else
            myCustomTable_CustomTableChanged(Me, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' The colour is saved even when tinting is off, so switching CambiarColorEnFoco on later
    ''' restores the correct colour.
    ''' </summary>
    Private Sub ListBoxI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        myColorFondoAnterior = BackColor
        If bCambiarColorEnFoco Then
            BackColor = myColorFoco
        End If
    End Sub
    Private Sub ListBoxI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If bCambiarColorEnFoco Then
            BackColor = myColorFondoAnterior
        End If
    End Sub


    ''' <summary>
    ''' Needs GLOBAL_Conexion and a non-empty ProcSelect. If either is missing, the thrown exception
    ''' is caught and passed to LogModulo, so callers never see it. The wait cursor is reset in
    ''' Finally whether or not the load succeeds.
    ''' </summary>
    Public Overridable Sub CargaDatos()
        Try
            Cursor = Cursors.WaitCursor
            If Not GLOBAL_Conexion Is Nothing AndAlso Not String.IsNullOrEmpty(sProcSelect) Then
                ' Receives the result of Clonar() on the designer parameters rather than the
                ' collection itself, and the items are then left unselected.
                Comun.ControlUX.CargaListBox(Me, sProcSelect, sMiembroMostrar, sMiembroValor, bAnadirElementoSinAsignar, _
                                         myGestorParametrosSelect.Parametros.Clonar())
                ClearSelected()
            Else
                Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, Me)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing once myForm is set. When FindForm still returns Nothing, a later
    ''' BindingContextChanged calls it again.
    ''' </summary>
    Private Sub CogerFormulario()
        If myForm Is Nothing Then
            Dim frmParentForm As Form = FindForm()
            If Not frmParentForm Is Nothing Then
                ' TryCast leaves myForm as Nothing when the form is not a GalvaraForm. BeforeLoad
                ' then never fires, and loading depends on a Paint of this control or its parent.
                myForm = TryCast(frmParentForm, Comun.ControlUX.GalvaraForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only removes the selection; the loaded items stay in the list.
    ''' </summary>
    Public Sub BorrarValor() Implements Comun.ControlUX.IControlBorrable.BorrarValor
        If Not IgnorarBorrarValor Then
            ClearSelected()
        End If
    End Sub


    ''' <summary>
    ''' Builds the icon only the first time. The tooltip text comes from CogerRecurso, with the
    ''' Spanish sentence as fallback.
    ''' </summary>
    Public Sub MostrarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.MostrarAvisoMantenerDatos
        If Not bIconoErrorProviderCreado Then
            myErrorProvider.Icon = Recursos.Comun.ControlUX.ConvierteBitmapAIcono(DirectCast(GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Drawing.Bitmap))
            bIconoErrorProviderCreado = True
        End If

        myErrorProvider.SetError(Me, Recursos.Comun.ControlUX.CogerRecurso("ToolTipMantenerDato", "Se mantendrá este dato al introducir el siguiente registro", Reflection.Assembly.GetExecutingAssembly, "Recursos.RecursosGalvara"))
    End Sub

    ''' <summary>
    ''' An empty error string makes the ErrorProvider hide its icon for this control.
    ''' </summary>
    Public Sub OcultarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.OcultarAvisoMantenerDatos
        myErrorProvider.SetError(Me, String.Empty)
    End Sub


#End Region


End Class
