' Wraps a LabelCombo of personnel and an "active" CheckBox into one user control that satisfies
' IControlModificacion by passing each of its interface properties through to the combo. Loading
' is lazy and happens once. The control first locates its GalvaraForm when its binding context
' arrives. It then initializes on that form's BeforeLoad or, failing that, when the combo raises
' DatosNecesitados. Each time CargarDatos runs, it rebuilds the stored-procedure parameters from
' IdSociedad and the checkbox, asks the combo to load, and raises DatosCargados. The combo's
' events are re-raised under this control's own event names.
Imports System.ComponentModel
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX

Partial Public Class LabelPersonal
    Inherits UserControl
    Implements IControlModificacion

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Delegados "

    ''' <summary>
    ''' Each delegate has the same signature as System.EventHandler; they only type the six public
    ''' events declared further down, which re-raise combo events or signal the end of a load.
    ''' </summary>
    Public Delegate Sub SelectedIndexChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub SelectedValueChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub SelectionChangeCommittedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub TextChangedComboBoxEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub LostFocusComboBoxEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub DatosCargadosEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region " Variables Globales "

    ''' <summary>
    ''' Captured once from the first ParentChanged and not updated if the control is later moved to
    ''' another parent.
    ''' </summary>
    Protected WithEvents myParentControl As Control
    ''' <summary>
    ''' Declared WithEvents, so assigning the found form in CogerFormulario wires myForm_BeforeLoad;
    ''' it stays Nothing when the hosting form is not a GalvaraForm.
    ''' </summary>
    Protected WithEvents myForm As GalvaraForm
    ''' <summary>
    ''' Set True at the end of Inicializacion; it separates the one-time first load from later
    ''' reloads in DatosNecesitados and in the checkbox handler.
    ''' </summary>
    Protected bCargado As Boolean
    Private iIdSociedad As Integer
    Private bAutoCargarDatos As Boolean

#End Region

#Region "******* Propiedades *******"

    ''' <summary>
    ''' Changing the value does not reload the list; it takes effect on the next CargarDatos call,
    ''' for example after a checkbox toggle.
    ''' </summary>
    <DefaultValue(0), Browsable(True), _
     Description("Obtiene o establece el IdSociedad del personal que se cargará en el control."), _
     Category("Varios (Acceso a datos)")> _
    Public Property IdSociedad() As Integer
        Get
            Return iIdSociedad
        End Get
        Set(ByVal value As Integer)
            iIdSociedad = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the inner combo directly, so hosts can reach members that the delegation region
    ''' below does not forward.
    ''' </summary>
    <Browsable(False), _
    Description("Obtiene el control LabelCombo de personal."), _
    Category("Varios (Controles)")> _
    Public ReadOnly Property LabelComboPersonal() As LabelCombo
        Get
            Return uxcmbPersonal
        End Get
    End Property

    <Browsable(False), _
        Description("Obtiene el control CheckBox de activo."), _
        Category("Varios (Controles)")> _
    Public ReadOnly Property CheckBoxActivo() As CheckBox
        Get
            Return uxchkActivo
        End Get
    End Property

#Region " Delegación de Propiedades del LabelCombo "

    ''' <summary>
    ''' Every IControlModificacion property in this region reads and writes the inner uxcmbPersonal,
    ''' so this control keeps no copy of its own and the combo remains the single holder of
    ''' parameter name, field, text and value.
    ''' </summary>
    Public Property MargenPanelControles() As Integer Implements IControlModificacion.MargenPanelControles
        Get
            Return uxcmbPersonal.MargenPanelControles
        End Get
        Set(ByVal value As Integer)
            uxcmbPersonal.MargenPanelControles = value
        End Set
    End Property
    Public Overridable Property NombreParametro() As String Implements IControlModificacion.NombreParametro
        Get
            Return uxcmbPersonal.NombreParametro
        End Get
        Set(ByVal value As String)
            uxcmbPersonal.NombreParametro = value
        End Set
    End Property
    Public Overridable Property NombreCampo() As String Implements IControlModificacion.NombreCampo
        Get
            Return uxcmbPersonal.NombreCampo
        End Get
        Set(ByVal value As String)
            uxcmbPersonal.NombreCampo = value
        End Set
    End Property
    <Browsable(True), _
    Description("Obtiene o establece el texto del control.")> _
    Public Property Texto() As String Implements IControlModificacion.Texto
        Get
            Return uxcmbPersonal.Texto
        End Get
        Set(ByVal value As String)
            uxcmbPersonal.Texto = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden serialization stops the designer from writing this value into InitializeComponent, so
    ''' it is only ever set at run time.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    Description("Obtiene o establece el valor del control.")> _
    Public Overridable Property Valor() As Object Implements IControlModificacion.Valor
        Get
            Return uxcmbPersonal.Valor
        End Get
        Set(ByVal value As Object)
            uxcmbPersonal.Valor = value
        End Set
    End Property
    Public Property AutoCubrir() As Boolean Implements IControlModificacion.AutoCubrir
        Get
            Return uxcmbPersonal.AutoCubrir
        End Get
        Set(ByVal value As Boolean)
            uxcmbPersonal.AutoCubrir = value
        End Set
    End Property
    Public Property AutoGuardar() As Boolean Implements IControlModificacion.AutoGuardar
        Get
            Return uxcmbPersonal.AutoGuardar
        End Get
        Set(ByVal value As Boolean)
            uxcmbPersonal.AutoGuardar = value
        End Set
    End Property
    <Browsable(True), _
    DefaultValue(False), _
    Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.")> _
    Public Property IgnorarBorrarValor() As Boolean Implements IControlModificacion.IgnorarBorrarValor
        Get
            Return uxcmbPersonal.IgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            uxcmbPersonal.IgnorarBorrarValor = value
        End Set
    End Property
    <Browsable(True), _
    DefaultValue(False), _
    Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.")> _
    Public Property IgnorarMantenerDatos() As Boolean Implements IControlModificacion.IgnorarMantenerDatos
        Get
            Return uxcmbPersonal.IgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            uxcmbPersonal.IgnorarMantenerDatos = value
        End Set
    End Property
    <Browsable(True), _
    DefaultValue(True), _
    Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúe con el siguiente registro.")> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements IControlModificacion.MantenerDatosParaSiguienteRegistro
        Get
            Return uxcmbPersonal.MantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            uxcmbPersonal.MantenerDatosParaSiguienteRegistro = value
        End Set
    End Property
    Public ReadOnly Property Enlaces() As GestorEnlaces Implements IControlModificacion.Enlaces
        Get
            Return uxcmbPersonal.Enlaces
        End Get
    End Property
    Public ReadOnly Property Label() As Windows.Forms.Label Implements IControlModificacion.Label
        Get
            Return uxcmbPersonal.Label
        End Get
    End Property
    Public ReadOnly Property PanelControles() As System.Windows.Forms.Panel Implements IControlModificacion.PanelControles
        Get
            Return uxcmbPersonal.PanelControles
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Defaults to False, and while it is False CargarDatos builds no parameters and requests no
    ''' load, so a host must set it for this control to fill the list.
    ''' </summary>
    <Browsable(True), _
        Category("Varios (Acceso a datos)"), _
        DefaultValue(False), _
        Description("Obtiene o establece si el control cargará los datos del ComboBox automáticamente.")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return Me.bAutoCargarDatos
        End Get
        Set(ByVal Value As Boolean)
            Me.bAutoCargarDatos = Value
        End Set
    End Property

#End Region

#Region " Métodos Privados "

    ''' <summary>
    ''' Runs at most once per control because of bCargado. CogerFormulario and Cargar catch their
    ''' own exceptions, so bCargado becomes True even when loading failed; after that only
    ''' DatosNecesitados with an empty DataSource, or a checkbox toggle, will try again.
    ''' </summary>
    Private Sub Inicializacion()
        Try
            If Not Me.bCargado Then
                ' Cogemos el formulario 'cabeza de serie'
                Me.CogerFormulario()

                ' Cargamos los datos
                Me.Cargar()

                Me.bCargado = True
            End If
        Catch
        End Try
    End Sub

#End Region

#Region " Métodos y Eventos del Control "

    ''' <summary>
    ''' Binding context usually arrives when the control is placed on a form, before that form
    ''' loads, so the form is located here early enough for its BeforeLoad to be hooked. The handler
    ''' removes itself, runs once, and only locates the form without loading data.
    ''' </summary>
    Private Sub LabelPersonal_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            RemoveHandler Me.BindingContextChanged, AddressOf LabelPersonal_BindingContextChanged

            If Not GLOBAL_TiempoDiseno AndAlso Not Me.bCargado Then
                ' Cogemos el formulario 'cabeza de serie'
                Me.CogerFormulario()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Removes itself after the first call, so myParentControl keeps the first parent the control
    ''' received.
    ''' </summary>
    Private Sub LabelPersonal_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            RemoveHandler Me.ParentChanged, AddressOf LabelPersonal_ParentChanged

            Me.myParentControl = Me.Parent
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Main initialization path when the host is a GalvaraForm. The handler detaches itself first,
    ''' so a second BeforeLoad from the same form cannot start initialization again.
    ''' </summary>
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            RemoveHandler Me.myForm.BeforeLoad, AddressOf myForm_BeforeLoad

            If Not GLOBAL_TiempoDiseno AndAlso Not Me.bCargado Then
                ' Inicializamos el control
                Me.Inicializacion()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fallback trigger raised by the combo. Before the first load it runs the full initialization;
    ''' afterward it reloads only while the combo has no DataSource, for example when the first
    ''' attempt failed or AutoCargarDatos was False.
    ''' </summary>
    Private Sub uxcmbPersonal_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.DatosNecesitados
        Try
            If Not GLOBAL_TiempoDiseno AndAlso Not Me.bCargado Then
                ' Inicializamos el control
                Me.Inicializacion()
            Else
                If Me.uxcmbPersonal.ComboBox.DataSource Is Nothing Then
                    Me.CargarDatos()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Evento que se produce cuando se cambia el indice seleccionado del control LabelCombo.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event SelectedIndexChanged As SelectedIndexChangedEventHandler

    ''' <summary>
    ''' Evento que se produce cuando se cambia el valor seleccionado del control LabelCombo.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event SelectedValueChanged As SelectedValueChangedEventHandler

    ''' <summary>
    ''' Evento que se produce cuando se confirma el cambio en el valor seleccionado del control LabelCombo.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event SelectionChangeCommitted As SelectionChangeCommittedEventHandler

    ''' <summary>
    ''' Evento que se produce cuando se cambia el texto del componente ComboBox del control.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event TextChangedComboBox As TextChangedComboBoxEventHandler

    ''' <summary>
    ''' Evento que se produce cuando cuando un componente ComboBox del control pierde el foco.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event LostFocusComboBox As LostFocusComboBoxEventHandler

    ''' <summary>
    ''' Evento que se produce cuando el control ha terminado de cargar los datos.
    ''' </summary>
    ''' <param name="sender">Objeto que produce el evento.</param>
    ''' <param name="e">Argumentos del evento.</param>
    Public Event DatosCargados As DatosCargadosEventHandler

    ''' <summary>
    ''' Reacts only after initialization. The Checked = False set inside Cargar happens while
    ''' bCargado is still False, so it does not start a second load on top of the one Cargar
    ''' performs next.
    ''' </summary>
    Private Sub uxchkActivo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkActivo.CheckedChanged
        Try
            If Not GLOBAL_TiempoDiseno Then
                If Me.bCargado Then
                    ' CargarDatos does nothing while bAutoCargarDatos is False, so the flag is
                    ' forced on to make a checkbox toggle always reload. The value the host had
                    ' set is restored afterwards.
                    Dim bAutoCargarAnterior As Boolean = Me.bAutoCargarDatos
                    Me.bAutoCargarDatos = True
                    Me.CargarDatos()
                    Me.bAutoCargarDatos = bAutoCargarAnterior
                End If
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Decides the initial state of the active filter and then performs the first load.
    ''' </summary>
    Private Sub Cargar()
        Try
            ' ESTRUCTURA:
            ' 1- Seleccionamos el id del formulario modificación (si existe).
            ' 2- Cargamos el combo.

            ' 1 -----------------------------------------------
            Dim oFrmModi As GalvaraFormModi = TryCast(myForm, GalvaraFormModi)

            ' Si existe
            If oFrmModi IsNot Nothing Then
                ' Obtenemos el identificador
                If oFrmModi.Id <> 0 Then
                    ' When the hosting form is a GalvaraFormModi with a nonzero Id, the checkbox
                    ' is cleared so the first load sends no @Obsoleto parameter; with Id = 0, or
                    ' any other form type, the checkbox keeps its designer state.
                    Me.uxchkActivo.Checked = False
                End If
            End If

            ' 2 -----------------------------------------------
            ' Cargamos los datos.
            Me.CargarDatos()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point of IControlModificacion and also the reload used internally; unlike the
    ''' other handlers here, its errors are logged through ControlErrores.LogModulo instead of being
    ''' discarded.
    ''' </summary>
    Public Sub CargarDatos() Implements IControlModificacion.CargarDatos
        Try
            If Me.bAutoCargarDatos AndAlso Not GLOBAL_TiempoDiseno Then
                ' The parameter list is cleared and rebuilt on every call, so repeated loads never
                ' accumulate duplicates. Example: IdSociedad = 5 with the box checked sends
                ' @IdSociedad = 5 and @Obsoleto = 0; IdSociedad = 0 with the box cleared sends no
                ' parameters at all.
                Me.uxcmbPersonal.ParametrosSelect.Parametros.Clear()

                If Me.iIdSociedad <> 0 Then
                    ' Añadimos los parámetros del procedimiento almacenado.
                    Me.uxcmbPersonal.ParametrosSelect.Parametros.Add("@IdSociedad", Me.iIdSociedad)
                End If

                If Me.uxchkActivo.Checked Then
                    ' Añadimos los parámetros del procedimiento almacenado.
                    Me.uxcmbPersonal.ParametrosSelect.Parametros.Add("@Obsoleto", 0)
                End If

                ' The combo's own AutoCargarDatos is switched on only around CargaDatos and back
                ' off afterward. If CargaDatos throws, the reset and DatosCargados are both
                ' skipped and the exception goes to the Catch below.
                Me.uxcmbPersonal.AutoCargarDatos = True
                Me.uxcmbPersonal.CargaDatos()
                Me.uxcmbPersonal.AutoCargarDatos = False

                ' Raised only when a load was actually requested, never when the method skipped
                ' its body because AutoCargarDatos was False or at design time.
                RaiseEvent DatosCargados(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Looks the form up once. If FindForm still returns Nothing because the control is not yet on
    ''' a form, myForm stays Nothing and a later call tries again.
    ''' </summary>
    Private Sub CogerFormulario()
        Try
            If myForm Is Nothing Then
                Dim frmParent As Form = Me.FindForm
                If Not frmParent Is Nothing Then
                    ' A form that is not a GalvaraForm leaves myForm as Nothing, so BeforeLoad
                    ' never fires for this control. Initialization then happens only through
                    ' DatosNecesitados.
                    Me.myForm = TryCast(frmParent, GalvaraForm)
                End If
            End If
        Catch
        End Try
    End Sub


#Region " Permitir delegar 'SelectedIndexChanged' "

    ''' <summary>
    ''' Sender and arguments are passed through unchanged, so subscribers see the inner combo's
    ''' sender rather than this LabelPersonal; exceptions thrown by subscribers are caught here and
    ''' discarded.
    ''' </summary>
    Private Sub ComboPersonal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.SelectedIndexChanged
        Try
            RaiseEvent SelectedIndexChanged(sender, e)
        Catch
        End Try
    End Sub

#End Region

#Region " Permitir delegar 'SelectedValueChanged' "

    Private Sub ComboPersonal_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.SelectedValueChanged
        Try
            RaiseEvent SelectedValueChanged(sender, e)
        Catch
        End Try
    End Sub

#End Region

#Region " Permitir delegar el 'SelectionChangeCommitted' "

    Private Sub ComboPersonal_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.SelectionChangeCommitted
        Try
            RaiseEvent SelectionChangeCommitted(sender, e)
        Catch
        End Try
    End Sub

#End Region

#Region " Permitir delegar el 'TextChanged' "

    ''' <summary>
    ''' UserControl already has TextChanged and LostFocus events, so the combo's versions are
    ''' re-raised under the separate names TextChangedComboBox and LostFocusComboBox.
    ''' </summary>
    Private Sub ComboPersonal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.TextChanged
        Try
            RaiseEvent TextChangedComboBox(sender, e)
        Catch
        End Try
    End Sub

#End Region

#Region " Permitir delegar el 'LostFocusComboBox' "

    Private Sub ComboPersonal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbPersonal.LostFocus
        Try
            RaiseEvent LostFocusComboBox(sender, e)
        Catch
        End Try
    End Sub

#End Region

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Hands the row to the combo, which decides what value to show; any exception is discarded and
    ''' the call returns normally.
    ''' </summary>
    Public Sub PonerValor(ByVal dataRow As System.Data.DataRow) Implements IControlModificacion.PonerValor
        Try
            Me.uxcmbPersonal.PonerValor(dataRow)
        Catch
        End Try
    End Sub

#End Region

End Class
