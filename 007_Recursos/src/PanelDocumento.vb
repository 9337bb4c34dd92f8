' Shows a document-type combo and a document-number text box, and checks the number against the
' chosen type. The combo's rows come from a DataTable that AsignaDataSourceTiposDocumento rebuilds
' from the person type, the per-type ids and the per-type show flags, and every setter of those
' properties rebuilds it. Initialization runs once, guarded by bCargado. It starts from the host
' form's BeforeLoad when that form is a GalvaraForm, or else from the panel's own Load. Validar
' reads the selected id and the country ids and reports a failure through the error provider on
' the panel itself.
Imports System.ComponentModel
Imports Recursos.Comun.Datos

''' <summary>
''' The designer's default event is ValueChanged, which fires both on a type change and when the
''' user leaves the text box, so a handler sees either kind of edit.
''' </summary>
<DefaultEvent("ValueChanged")> Public Class PanelDocumento

#Region "Constructores"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Declaraciones"

#Region "Eventos"
    ''' <summary>
    ''' Raised with the panel as sender and empty args, from the combo's SelectedValueChanged and
    ''' from the text box's Leave.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectedValueChangedComboBoxTipoDocumento(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TextChangedTextBoxDocumento(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LostFocusTextBoxDocumento(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Variables Privadas"
    ''' <summary>
    ''' Set once from the first ParentChanged; nothing in this class reads it after that.
    ''' </summary>
    Protected WithEvents myParentControl As Windows.Forms.Control
    ''' <summary>
    ''' Declared WithEvents so that assigning it in CogerFormulario hooks myForm_BeforeLoad to that
    ''' form's BeforeLoad event.
    ''' </summary>
    Protected WithEvents myForm As Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' Becomes True only after Cargar finishes, so an exception inside Cargar leaves it False and a
    ''' later Load or BeforeLoad tries again.
    ''' </summary>
    Protected bCargado As Boolean
    ''' <summary>
    ''' Replaced with a new table on every rebuild, never edited in place; the combo is bound to the
    ''' latest instance.
    ''' </summary>
    Private myDataTableTiposDocumento As DataTable
    Private iTipoPersona As TipoPersonaDocumento = TipoPersonaDocumento.Fisica
    ''' <summary>
    ''' Every type id starts at 0, so until the host sets distinct ids all visible rows carry IdTipo
    ''' 0 and Validar cannot tell the types apart.
    ''' </summary>
    Private iIdTipoDni As Integer = 0
    Private iIdTipoNie As Integer = 0
    Private iIdTipoPasaporte As Integer = 0
    Private iIdTipoCif As Integer = 0
    Private iIdTipoOtros As Integer = 0
    Private iIdTipoSinAsignar As Integer = 0
    Private iIdPaisEspana As Integer = 0
    ''' <summary>
    ''' -1 means no current country; Validar's foreign-CIF shortcut only applies when this value is
    ''' above -1.
    ''' </summary>
    Private iIdPaisActual As Integer = -1
    ''' <summary>
    ''' These initial values match the DefaultValue attributes on the Mostrar properties, so the
    ''' designer serializes only the flags that differ.
    ''' </summary>
    Private bMostrarDni As Boolean = True
    Private bMostrarNie As Boolean = True
    Private bMostrarPasaporte As Boolean = True
    Private bMostrarCif As Boolean = True
    Private bMostrarOtros As Boolean = False
    Private bMostrarSinAsignar As Boolean = False
#End Region

#Region "Enumerados"
    ''' <summary>
    ''' Fisica lists DNI, NIE and Pasaporte; Juridica lists CIF; Ambas lists all four. Otros and Sin
    ''' asignar are added under any of the three when their flags are set.
    ''' </summary>
    Enum TipoPersonaDocumento
        Fisica
        Juridica
        Ambas
    End Enum
#End Region

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Obtiene el control Label de tipos de documento.
    ''' </summary>
    <Browsable(False), Description("Obtiene el control Label de tipos de documento.")> _
    Public ReadOnly Property LabelTipoDocumento() As Label
        Get
            Return Me.uxlblTipoDocumento
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el control Label de documento.
    ''' </summary>
    <Browsable(False), Description("Obtiene el control Label de documento.")> _
    Public ReadOnly Property LabelDocumento() As Label
        Get
            Return Me.uxlblDocumento
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el control ComboBox de tipos de documento.
    ''' </summary>
    <Browsable(False), Description("Obtiene el control ComboBox de tipos de documento.")> _
    Public ReadOnly Property ComboBoxTipoDocumento() As ComboBoxI
        Get
            Return Me.uxcmbTipoDocumento
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el control TextBox de documento.
    ''' </summary>
    <Browsable(False), Description("Obtiene el control TextBox de documento.")> _
    Public ReadOnly Property TextBoxDocumento() As TextBox
        Get
            Return Me.uxtxtDocumento
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el tipo de persona que define los tipos de documento que se pueden mostrar.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el tipo de persona que define los tipos de documento que se pueden mostrar.")> _
    Public Property TipoPersona() As TipoPersonaDocumento
        Get
            Return Me.iTipoPersona
        End Get
        Set(ByVal value As TipoPersonaDocumento)
            ' Each setter below rebuilds the combo's data source at once, so the designer code
            ' that sets several properties rebuilds it once per assignment and the last one
            ' decides the rows.
            Me.iTipoPersona = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo DNI.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo DNI.")> _
    Public Property IdTipoDni() As Integer
        Get
            Return Me.iIdTipoDni
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoDni = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo NIE.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo NIE.")> _
    Public Property IdTipoNie() As Integer
        Get
            Return Me.iIdTipoNie
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoNie = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo pasaporte.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo pasaporte.")> _
    Public Property IdTipoPasaporte() As Integer
        Get
            Return Me.iIdTipoPasaporte
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoPasaporte = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo CIF.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo CIF.")> _
    Public Property IdTipoCif() As Integer
        Get
            Return Me.iIdTipoCif
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoCif = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo otros.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo otros.")> _
    Public Property IdTipoOtros() As Integer
        Get
            Return Me.iIdTipoOtros
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoOtros = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id interno para el tipo sin asignar.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el id interno para el tipo sin asignar.")> _
    Public Property IdTipoSinAsignar() As Integer
        Get
            Return Me.iIdTipoSinAsignar
        End Get
        Set(ByVal value As Integer)
            Me.iIdTipoSinAsignar = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo DNI.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo DNI."), DefaultValue(True)> _
    Public Property MostrarDni() As Boolean
        Get
            Return Me.bMostrarDni
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarDni = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo NIE.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo NIE."), DefaultValue(True)> _
    Public Property MostrarNie() As Boolean
        Get
            Return Me.bMostrarNie
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarNie = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo pasaporte.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo pasaporte."), DefaultValue(True)> _
    Public Property MostrarPasaporte() As Boolean
        Get
            Return Me.bMostrarPasaporte
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarPasaporte = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo CIF.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo CIF."), DefaultValue(True)> _
    Public Property MostrarCif() As Boolean
        Get
            Return Me.bMostrarCif
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarCif = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo otros.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo otros."), DefaultValue(False)> _
    Public Property MostrarOtros() As Boolean
        Get
            Return Me.bMostrarOtros
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarOtros = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mostrará el tipo sin asignar.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece si se mostrará el tipo sin asignar."), DefaultValue(False)> _
    Public Property MostrarSinAsignar() As Boolean
        Get
            Return Me.bMostrarSinAsignar
        End Get
        Set(ByVal value As Boolean)
            Me.bMostrarSinAsignar = value
            AsignaDataSourceTiposDocumento()
        End Set
    End Property


    ''' <summary>
    ''' Obtiene o establece el IdPais para España.
    ''' </summary>
    <Browsable(False), Description("Obtiene o establece el IdPais para España.")> _
    Public Property IdPaisEspana() As Integer
        Get
            Return Me.iIdPaisEspana
        End Get
        Set(ByVal value As Integer)
            ' Unlike the type properties, the country ids trigger no rebuild; only Validar reads
            ' them, at the moment it runs.
            Me.iIdPaisEspana = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el IdPais actual.
    ''' </summary>
    <Browsable(False), Description("Obtiene o establece el IdPais actual.")> _
    Public Property IdPaisActual() As Integer
        Get
            Return Me.iIdPaisActual
        End Get
        Set(ByVal value As Integer)
            Me.iIdPaisActual = value
        End Set
    End Property

#End Region

#Region "Métodos"

#Region "Cargar/Inicializar"

    ''' <summary>
    ''' Indica qué se cargará en el control.
    ''' </summary>
    Protected Overridable Sub Cargar()
        ' Attaches the shared ComboSeleccionaSiempre handler to the combo's LostFocus. Because
        ' bCargado guards Cargar, this happens once per panel instance.
        Dim myHandler As New EventHandler(AddressOf Comun.Eventos.ComboSeleccionaSiempre)
        AddHandler Me.uxcmbTipoDocumento.LostFocus, myHandler

        Me.AsignaDataSourceTiposDocumento()

        ' An empty list occurs when every flag that applies to the current person type is False,
        ' for example Juridica with CIF, Otros and Sin asignar all hidden; then no selection is
        ' forced.
        If Me.uxcmbTipoDocumento.Items.Count <> 0 Then
            Me.uxcmbTipoDocumento.SelectedIndex() = 0
        End If

    End Sub

    ''' <summary>
    ''' Both entry points, BeforeLoad and Load, come through here. Finding the form first lets
    ''' myForm be set even if BindingContextChanged never fired before load.
    ''' </summary>
    Private Sub Inicializacion()

        Try
            If Me.bCargado = False Then
                CogerFormulario()
                Cargar()
                ' Set only after Cargar returns, so the two callers cannot both run Cargar.
                bCargado = True
            End If
        Catch
        End Try

    End Sub
#End Region

#Region "Eventos"
    Private Sub PanelDocumento_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            ' Unhooks itself on the first call, so the form lookup is attempted from this event
            ' only once.
            RemoveHandler Me.BindingContextChanged, AddressOf PanelDocumento_BindingContextChanged
            ' The lookup is skipped when GLOBAL_TiempoDiseno is True or the panel is already
            ' loaded.
            If GLOBAL_TiempoDiseno = False AndAlso Me.bCargado = False Then
                CogerFormulario()
            End If
        Catch
        End Try
    End Sub

    Private Sub PanelDocumento_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            RemoveHandler Me.ParentChanged, AddressOf PanelDocumento_ParentChanged
            ' The handler removes itself first, so only the first parent assigned is stored.
            Me.myParentControl = Me.Parent
        Catch
        End Try
    End Sub

    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            ' Removed before initializing so a second BeforeLoad on the same form does nothing
            ' here.
            RemoveHandler Me.myForm.BeforeLoad, AddressOf Me.myForm_BeforeLoad
            If GLOBAL_TiempoDiseno = False AndAlso Me.bCargado = False Then
                Inicializacion()
            End If
        Catch
        End Try
    End Sub

    Private Sub PanelDocumento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If GLOBAL_TiempoDiseno Then Me.BackColor = Color.Transparent

            ' Fallback path: when the host form is not a GalvaraForm, or BeforeLoad already ran,
            ' this either initializes or finds bCargado True and returns.
            If GLOBAL_TiempoDiseno = False AndAlso Me.bCargado = False Then
                Inicializacion()
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "Asignación del Formulario"
    Private Sub CogerFormulario()
        ' Keeps the first form found; later calls do not replace it.
        If Me.myForm Is Nothing Then
            Dim myForm As Form = Me.FindForm

            If Not myForm Is Nothing Then
                ' If the form is not a GalvaraForm, myForm stays Nothing and only this panel's
                ' Load event starts initialization.
                Me.myForm = TryCast(myForm, Comun.ControlUX.GalvaraForm)
            End If
        End If
    End Sub
#End Region

#Region "Métodos de carga"
    ''' <summary>
    ''' Asigna datasource y propiedades al combo tipos de documento.
    ''' </summary>
    Public Sub AsignaDataSourceTiposDocumento()
        ' Builds a two-column table (IdTipo, Nombre) and adds a row for each visible type in a
        ' fixed order. With the defaults (Fisica, Otros and Sin asignar hidden) it yields three
        ' rows, DNI, NIE and Pasaporte, each with IdTipo 0 until the ids are set.
        Me.myDataTableTiposDocumento = New DataTable
        With Me.myDataTableTiposDocumento
            .Columns.Add("IdTipo", GetType(Integer))
            .Columns.Add("Nombre", GetType(String))

            Select Case Me.iTipoPersona
                Case TipoPersonaDocumento.Fisica, TipoPersonaDocumento.Ambas
                    If Me.bMostrarDni Then
                        ' Rows.Add() with no arguments appends an empty row; the next two lines
                        ' fill the last row, which is that one.
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoDni
                        .Rows(.Rows.Count - 1).Item("Nombre") = "DNI"
                    End If
                    If Me.bMostrarNie Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoNie
                        .Rows(.Rows.Count - 1).Item("Nombre") = "NIE"
                    End If
                    If Me.bMostrarPasaporte Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoPasaporte
                        .Rows(.Rows.Count - 1).Item("Nombre") = "Pasaporte"
                    End If
                    ' CIF shares this branch with Fisica but is added only under Ambas, so it
                    ' follows Pasaporte in the list for mixed panels.
                    If Me.bMostrarCif AndAlso Me.iTipoPersona = TipoPersonaDocumento.Ambas Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoCif
                        .Rows(.Rows.Count - 1).Item("Nombre") = "CIF"
                    End If
                    If Me.bMostrarOtros Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoOtros
                        .Rows(.Rows.Count - 1).Item("Nombre") = "Otros"
                    End If
                    If Me.bMostrarSinAsignar Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoSinAsignar
                        .Rows(.Rows.Count - 1).Item("Nombre") = "Sin asignar"
                    End If
                ' Legal persons get no DNI, NIE or Pasaporte rows, only CIF, Otros and Sin
                ' asignar, each controlled by its own flag.
                Case TipoPersonaDocumento.Juridica
                    If Me.bMostrarCif Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoCif
                        .Rows(.Rows.Count - 1).Item("Nombre") = "CIF"
                    End If
                    If Me.bMostrarOtros Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoOtros
                        .Rows(.Rows.Count - 1).Item("Nombre") = "Otros"
                    End If
                    If Me.bMostrarSinAsignar Then
                        .Rows.Add()
                        .Rows(.Rows.Count - 1).Item("IdTipo") = Me.iIdTipoSinAsignar
                        .Rows(.Rows.Count - 1).Item("Nombre") = "Sin asignar"
                    End If
            End Select
        End With

        ' ValueMember and DisplayMember are set before DataSource so that the binding picks up
        ' both column names from the start.
        Me.uxcmbTipoDocumento.ValueMember = "IdTipo"
        Me.uxcmbTipoDocumento.DisplayMember = "Nombre"
        Me.uxcmbTipoDocumento.DataSource = Me.myDataTableTiposDocumento
    End Sub
#End Region

#Region "Funciones"

    ''' <summary>
    ''' Valida el documento introducido según el tipo de documento seleccionado y muestra el error correspondiente.
    ''' </summary>
    ''' <returns>True si el documento es válido; False si no se ha elegido un tipo de documento, si contiene espacios o guiones
    ''' o si no cumple el formato del tipo elegido. Un CIF de un país distinto de España se da por válido.</returns>
    Public Function Validar() As Boolean

        ' Any exception is swallowed and the function ends with no Return, so it yields False, the
        ' default Boolean. Each path that returns sets or clears the error text on the panel,
        ' except Case Else, which leaves the text cleared by the first check.
        Try
            'Compruebo que se haya elegido un tipo de documento.
            If Me.uxcmbTipoDocumento.SelectedValue Is Nothing Or Me.uxcmbTipoDocumento.SelectedValue Is DBNull.Value Then
                Me.uxErrorProvider.SetError(Me, "No se ha introducido un tipo de documento.")
                Return False
            Else
                Me.uxErrorProvider.SetError(Me, String.Empty)
            End If

            'Compruebo que no haya espacios o guiones
            If Len(uxtxtDocumento.Text) > Len(Replace(Replace(uxtxtDocumento.Text, " ", ""), "-", "")) Then
                Me.uxErrorProvider.SetError(Me, "No utilizar espacios o guiones.")
                Return False
            End If

            ' Case values are compared in order and the first match wins, so when two ids are
            ' equal (both 0 by default) the selection is checked with the rules of the earlier
            ' type, DNI before NIE and so on.
            Select Case CInt(Me.uxcmbTipoDocumento.SelectedValue)
                Case Me.iIdTipoDni
                    If RegExp.ValidarDocumentoIdentificacion(Me.uxtxtDocumento.Text, RegExp.TipoDocumentoIdentificacion.DNIConLetra) Then
                        Me.uxErrorProvider.SetError(Me, String.Empty)
                        Return True
                    Else
                        Me.uxErrorProvider.SetError(Me, "El valor introducido no es un DNI válido.")
                        Return False
                    End If
                Case Me.iIdTipoNie
                    If RegExp.ValidarDocumentoIdentificacion(Me.uxtxtDocumento.Text, RegExp.TipoDocumentoIdentificacion.NIEConLetra) Then
                        Me.uxErrorProvider.SetError(Me, String.Empty)
                        Return True
                    Else
                        Me.uxErrorProvider.SetError(Me, "El valor introducido no es un NIE válido.")
                        Return False
                    End If
                Case Me.iIdTipoPasaporte
                    ' A passport only needs to be non-empty, since spaces and hyphens were already
                    ' rejected above.
                    If uxtxtDocumento.Text <> String.Empty Then
                        Me.uxErrorProvider.SetError(Me, String.Empty)
                        Return True
                    Else
                        Me.uxErrorProvider.SetError(Me, "El valor introducido no es un pasaporte válido.")
                        Return False
                    End If
                Case Me.iIdTipoCif
                    ' A CIF is accepted without the format check when a current country is set, a
                    ' Spain id is set, and they differ. For example, IdPaisActual 3 with
                    ' IdPaisEspana 1 passes at once. IdPaisActual -1 or IdPaisEspana 0 sends the
                    ' text to the CIF format check.
                    If (Me.iIdPaisActual > -1 And Me.iIdPaisEspana > 0 And Me.iIdPaisActual <> Me.iIdPaisEspana) OrElse RegExp.ValidarDocumentoIdentificacion(Me.uxtxtDocumento.Text, RegExp.TipoDocumentoIdentificacion.CIFConLetraODigito) Then
                        Me.uxErrorProvider.SetError(Me, String.Empty)
                        Return True
                    Else
                        Me.uxErrorProvider.SetError(Me, "El valor introducido no es un CIF válido.")
                        Return False
                    End If
                ' Otros, Sin asignar and any id that matches no configured type pass with no
                ' format check.
                Case Else
                    Return True
            End Select
        Catch
        End Try

    End Function

#End Region

#Region "EventosControl"
    ''' <summary>
    ''' One handler for two sources: a change of type and leaving the text box both become a single
    ''' ValueChanged.
    ''' </summary>
    Private Sub PanelDocumento_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTipoDocumento.SelectedValueChanged, uxtxtDocumento.Leave
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub uxcmbTipoDocumento_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTipoDocumento.SelectedValueChanged
        RaiseEvent SelectedValueChangedComboBoxTipoDocumento(Me, EventArgs.Empty)
    End Sub
    Private Sub uxtxtDocumento_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtDocumento.TextChanged
        RaiseEvent TextChangedTextBoxDocumento(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' When Sin asignar is shown and selected, the number is cleared and the text box locked. Any
    ''' other selection, or none, unlocks it. The flag check keeps a hidden Sin asignar id, such as
    ''' the default 0, from locking the box for another type with that same id.
    ''' </summary>
    Private Sub uxcmbTipoDocumento_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbTipoDocumento.SelectedIndexChanged
        If uxcmbTipoDocumento.SelectedValue IsNot Nothing Then
            If Me.bMostrarSinAsignar AndAlso CInt(uxcmbTipoDocumento.SelectedValue) = Me.iIdTipoSinAsignar Then
                uxtxtDocumento.Text = String.Empty
                uxtxtDocumento.Enabled = False
            Else
                uxtxtDocumento.Enabled = True
            End If
        Else
            uxtxtDocumento.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the wrapper events above, this one passes on the original EventArgs rather than
    ''' EventArgs.Empty.
    ''' </summary>
    Private Sub uxtxtDocumento_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtDocumento.LostFocus
        RaiseEvent LostFocusTextBoxDocumento(Me, e)
    End Sub

    ''' <summary>
    ''' Clears only the message set on the panel itself, the single place where Validar puts its
    ''' errors.
    ''' </summary>
    Public Sub LimpiaErrores()
        uxErrorProvider.SetError(Me, String.Empty)
    End Sub

#End Region

#End Region

End Class
