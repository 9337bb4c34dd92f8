' Wraps a sector LabelCombo (uxcmbSector) and an "Activo" CheckBox (uxchkActivo) as one editing
' control, passing every IControlModificacion member through to the combo. Loading is lazy and
' happens once. ParentChanged records the parent, and BindingContextChanged locates the host form.
' Then either the form's BeforeLoad or the combo's DatosNecesitados calls Inicializacion, guarded
' by bCargado. CargarDatos rebuilds the combo's select parameters from the checkbox state, runs
' the combo's load and raises DatosCargados. Combo events are re-raised as this control's own
' events, and most handlers swallow exceptions; only CargarDatos logs them.
Imports System.ComponentModel
Imports Recursos.Comun.ControlUX
Imports Recursos

Public Class LabelSectores
    Implements IControlModificacion

#Region " Declaraciones "

    ''' <summary>
    ''' Captured once from the first ParentChanged and not refreshed if the control is later moved.
    ''' </summary>
    Protected WithEvents myParentControl As Control
    ''' <summary>
    ''' Declared WithEvents, so assigning it in CogerFormulario is what wires myForm_BeforeLoad. It
    ''' stays Nothing when the host form is not a GalvaraForm.
    ''' </summary>
    Protected WithEvents myForm As GalvaraForm
    ''' <summary>
    ''' Becomes True after the first Inicializacion. Until then, checkbox changes do not reload and
    ''' DatosNecesitados takes the initialization path.
    ''' </summary>
    Protected bCargado As Boolean

    ''' <summary>
    ''' CargarDatos does nothing unless this is True. uxchkActivo_CheckedChanged forces it to True
    ''' temporarily.
    ''' </summary>
    Private bAutoCargarDatos As Boolean

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gives callers direct access to the inner combo, bypassing the delegated properties below.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene el control LabelCombo de personal."), System.ComponentModel.Category("Varios (Controles)"), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property LabelComboSector() As LabelCombo
        Get
            Return Me.uxcmbSector
        End Get
    End Property

    <System.ComponentModel.Category("Varios (Controles)"), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Obtiene el control CheckBox de activo.")> _
    Public ReadOnly Property CheckBoxActivo() As CheckBox
        Get
            Return Me.uxchkActivo
        End Get
    End Property

    ''' <summary>
    ''' This and the IControlModificacion members that follow hold no state of their own; reads and
    ''' writes go straight to uxcmbSector.
    ''' </summary>
    Property MargenPanelControles() As Integer Implements Comun.ControlUX.IControlModificacion.MargenPanelControles
        Get
            Return Me.uxcmbSector.MargenPanelControles
        End Get
        Set(ByVal value As Integer)
            Me.uxcmbSector.MargenPanelControles = value
        End Set
    End Property

    Public Overridable Property NombreParametro() As String Implements Comun.ControlUX.IControlModificacion.NombreParametro
        Get
            Return Me.uxcmbSector.NombreParametro
        End Get
        Set(ByVal Value As String)
            Me.uxcmbSector.NombreParametro = Value
        End Set
    End Property

    Public Overridable Property NombreCampo() As String Implements Comun.ControlUX.IControlModificacion.NombreCampo
        Get
            Return Me.uxcmbSector.NombreCampo
        End Get
        Set(ByVal Value As String)
            Me.uxcmbSector.NombreCampo = Value
        End Set
    End Property

    <System.ComponentModel.Description("Obtiene o establece el texto del control."), System.ComponentModel.Browsable(True)> _
    Public Property Texto() As String Implements Comun.ControlUX.IControlModificacion.Texto
        Get
            Return Me.uxcmbSector.Texto
        End Get
        Set(ByVal Value As String)
            Me.uxcmbSector.Texto = Value
        End Set
    End Property

    <System.ComponentModel.Description("Obtiene o establece el valor del control."), _
System.ComponentModel.Browsable(False), _
System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property Valor() As Object Implements Comun.ControlUX.IControlModificacion.Valor
        Get
            Return Me.uxcmbSector.Valor
        End Get
        Set(ByVal Value As Object)
            Me.uxcmbSector.Valor = Value
        End Set
    End Property

    Public Property AutoCubrir() As Boolean Implements Comun.ControlUX.IControlModificacion.AutoCubrir
        Get
            Return Me.uxcmbSector.AutoCubrir
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbSector.AutoCubrir = Value
        End Set
    End Property

    Public Property AutoGuardar() As Boolean Implements Comun.ControlUX.IControlModificacion.AutoGuardar
        Get
            Return Me.uxcmbSector.AutoGuardar
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbSector.AutoGuardar = Value
        End Set
    End Property

    <Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor."), DefaultValue(False), Browsable(True)> _
    Public Property IgnorarBorrarValor() As Boolean Implements Comun.ControlUX.IControlModificacion.IgnorarBorrarValor
        Get
            Return Me.uxcmbSector.IgnorarBorrarValor
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbSector.IgnorarBorrarValor = Value
        End Set
    End Property

    <Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control."), DefaultValue(False), Browsable(True)> _
    Public Property IgnorarMantenerDatos() As Boolean Implements Comun.ControlUX.IControlModificacion.IgnorarMantenerDatos
        Get
            Return Me.uxcmbSector.IgnorarMantenerDatos
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbSector.IgnorarMantenerDatos = Value
        End Set
    End Property

    <Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúe con el siguiente registro."), DefaultValue(True), Browsable(True)> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements Comun.ControlUX.IControlModificacion.MantenerDatosParaSiguienteRegistro
        Get
            Return Me.uxcmbSector.MantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbSector.MantenerDatosParaSiguienteRegistro = Value
        End Set
    End Property

    Public ReadOnly Property Enlaces() As Comun.Datos.GestorEnlaces Implements Comun.ControlUX.IControlModificacion.Enlaces
        Get
            Return Me.uxcmbSector.Enlaces
        End Get
    End Property

    Public ReadOnly Property Label() As Label Implements Comun.ControlUX.IControlModificacion.Label
        Get
            Return Me.uxcmbSector.Label
        End Get
    End Property

    Public ReadOnly Property PanelControles() As System.Windows.Forms.Panel Implements Comun.ControlUX.IControlModificacion.PanelControles
        Get
            Return Me.uxcmbSector.PanelControles
        End Get
    End Property

    ''' <summary>
    ''' Stored only locally and never copied to the combo. The combo's own AutoCargarDatos is
    ''' switched on only inside CargarDatos.
    ''' </summary>
    <Description("Obtiene o establece si el control cargará los datos del ComboBox automáticamente."), Browsable(True), DefaultValue(False), Category("Varios (Acceso a datos)")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
        End Set
    End Property

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Runs CogerFormulario and then Cargar at most once. Both catch their own errors, so bCargado
    ''' is normally set even if loading failed, and later triggers will not retry the full
    ''' initialization.
    ''' </summary>
    Private Sub Inicializacion()

        Try

            If Not bCargado Then
                CogerFormulario()
                Cargar()
                bCargado = True
            End If

        Catch
        End Try

    End Sub

#End Region

#Region " Eventos "

    Private Sub LabelPersonal_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged

        Try

            ' The handler detaches itself, so only the first BindingContextChanged is acted on.
            RemoveHandler Me.BindingContextChanged, AddressOf LabelPersonal_BindingContextChanged

            If Not GLOBAL_TiempoDiseno Then

                ' Finding the form this early assigns myForm before the form loads, so its
                ' BeforeLoad event can still reach this control.
                If Not bCargado Then
                    CogerFormulario()
                End If

            End If

        Catch
        End Try

    End Sub

    Private Sub LabelPersonal_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged

        Try

            ' One-shot, like the BindingContextChanged handler.
            RemoveHandler Me.ParentChanged, AddressOf LabelPersonal_ParentChanged
            Me.myParentControl = Me.Parent

        Catch
        End Try

    End Sub

    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad

        Try

            ' Detached after the first BeforeLoad so a form reload does not re-enter
            ' initialization.
            RemoveHandler Me.myForm.BeforeLoad, AddressOf myForm_BeforeLoad

            If Not GLOBAL_TiempoDiseno Then
                If Not bCargado Then
                    Inicializacion()
                End If
            End If

        Catch
        End Try

    End Sub

    Private Sub uxcmbPersonal_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.DatosNecesitados

        Try

            ' Before initialization, a data request triggers the full Inicializacion. Afterwards,
            ' it reloads only when the combo has no DataSource. At design time the Else branch
            ' runs, but CargarDatos itself returns without loading.
            If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then

                Inicializacion()

            Else

                ' Avoids requerying when the combo already has data bound.
                If Me.uxcmbSector.ComboBox.DataSource Is Nothing Then
                    Me.CargarDatos()
                End If

            End If

        Catch
        End Try

    End Sub

#Region " Eventos ComboBox "

    ''' <summary>
    ''' These events re-raise the combo's events unchanged, so sender is the inner combo, not this
    ''' control.
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TextChangedComboBox(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LostFocusComboBox(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub uxchkActivo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkActivo.CheckedChanged

        Try

            ' Checkbox changes made during Cargar, before bCargado is set, are ignored here.
            If Not GLOBAL_TiempoDiseno AndAlso Me.bCargado Then
                Dim bAutoCargarAnterior As Boolean = Me.bAutoCargarDatos
                ' Forces a reload even when AutoCargarDatos is False, then restores the caller's
                ' setting. CargarDatos catches its own errors, so the restore line is reached.
                Me.bAutoCargarDatos = True
                Me.CargarDatos()
                Me.bAutoCargarDatos = bAutoCargarAnterior
            End If

        Catch

        End Try

    End Sub

    Private Sub Cargar()

        Try

            Dim ifm As GalvaraFormModi = TryCast(Me.myForm, GalvaraFormModi)

            ' A non-zero Id on a GalvaraFormModi host means an existing record. Unchecking drops
            ' the @Obsoleto filter, so obsolete sectors are listed too. bCargado is still False
            ' here, so the CheckedChanged this raises does not reload; only the call below does.
            If ifm IsNot Nothing AndAlso ifm.Id <> 0 Then
                Me.uxchkActivo.Checked = False
            End If

            ' Because CargarDatos checks bAutoCargarDatos, nothing is loaded at initialization
            ' unless AutoCargarDatos is True. DatosNecesitados can still load it later through its
            ' Else branch.
            Me.CargarDatos()

        Catch
        End Try

    End Sub

    Public Sub CargarDatos() Implements Comun.ControlUX.IControlModificacion.CargarDatos

        Try

            If Me.bAutoCargarDatos AndAlso Not GLOBAL_TiempoDiseno Then

                ' Clearing first keeps a previous @Obsoleto from lingering after the checkbox is
                ' unchecked.
                Me.uxcmbSector.ParametrosSelect.Parametros.Clear()

                ' Checked adds @Obsoleto = 0, so the query receives that filter. Unchecked sends
                ' no parameter at all, so every sector the combo's select returns is listed.
                If Me.uxchkActivo.Checked Then
                    Me.uxcmbSector.ParametrosSelect.Parametros.Add("@Obsoleto", 0)
                End If

                ' The combo's AutoCargarDatos is enabled only around CargaDatos. If CargaDatos
                ' throws, the reset and DatosCargados are both skipped and the exception is logged
                ' instead.
                Me.uxcmbSector.AutoCargarDatos = True
                Me.uxcmbSector.CargaDatos()

                Me.uxcmbSector.AutoCargarDatos = False
                ' Raised only when the load path actually ran, not when CargarDatos returned
                ' early.
                RaiseEvent DatosCargados(Me, EventArgs.Empty)

            End If

        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    Private Sub CogerFormulario()

        Try

            ' The form is looked up only once; later calls keep the first result.
            If Me.myForm Is Nothing Then

                Dim f As Form = Me.FindForm()
                If Not f Is Nothing Then
                    ' A form that is not a GalvaraForm leaves myForm as Nothing, so BeforeLoad is
                    ' never hooked and loading relies on DatosNecesitados.
                    Me.myForm = TryCast(f, GalvaraForm)
                End If

            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' This forwarder and the ones below swallow any exception thrown by subscribers, so a failing
    ''' handler does not disturb the combo.
    ''' </summary>
    Private Sub uxcmbSector_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.SelectedIndexChanged

        Try

            RaiseEvent SelectedIndexChanged(sender, e)

        Catch

        End Try

    End Sub

    Private Sub uxcmbSector_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.SelectedValueChanged

        Try

            RaiseEvent SelectedValueChanged(sender, e)

        Catch

        End Try

    End Sub

    Private Sub uxcmbSector_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.SelectionChangeCommitted

        Try

            RaiseEvent SelectionChangeCommitted(sender, e)

        Catch

        End Try

    End Sub

    Private Sub uxcmbSector_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.TextChanged

        Try

            RaiseEvent TextChangedComboBox(sender, e)

        Catch

        End Try

    End Sub

    Private Sub uxcmbSector_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbSector.LostFocus

        Try

            RaiseEvent LostFocusComboBox(sender, e)

        Catch

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Setting the value from a DataRow is left entirely to the combo, and any error it raises is
    ''' discarded.
    ''' </summary>
    Public Sub PonerValor(ByVal dataRow As System.Data.DataRow) Implements Comun.ControlUX.IControlModificacion.PonerValor

        Try

            Me.uxcmbSector.PonerValor(dataRow)

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Subscribers learn here when the sector list has been (re)loaded, whether by initialization,
    ''' the checkbox or an explicit CargarDatos call.
    ''' </summary>
    Public Event DatosCargados(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

End Class
