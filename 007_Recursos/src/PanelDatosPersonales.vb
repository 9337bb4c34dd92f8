Imports Recursos.Comun
Imports System.Windows.Forms
''' <summary>
''' Control que contiene los controles para introducir los datos personales.
''' </summary>
Public Class PanelDatosPersonales
    Inherits System.Windows.Forms.UserControl
#Region "Propiedades"
    ''' <summary>
    ''' Obtiene el control Label de nombre.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de nombre.")> _
    Public Property LabelNombre() As System.Windows.Forms.Label
        Get
            Return uxlblNombre
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblNombre = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control Label de primer apellido.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de primer apellido.")> _
    Public Property LabelPrimerApellido() As System.Windows.Forms.Label
        Get
            Return uxlblPrimerApellido
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblPrimerApellido = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control Label de segundo apellido.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de segundo apellido.")> _
    Public Property LabelSegundoApellido() As System.Windows.Forms.Label
        Get
            Return uxlblSegundoApellido
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblSegundoApellido = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control Label de fecha de nacimiento.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de fecha de nacimiento.")> _
    Public Property LabelFechaNacimiento() As System.Windows.Forms.Label
        Get
            Return uxlblFechaNacimiento
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblFechaNacimiento = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control Label de sexo.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de sexo.")> _
    Public Property LabelSexo() As System.Windows.Forms.Label
        Get
            Return uxlblSexo
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblSexo = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control Label de NUSS.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control Label de NUSS.")> _
    Public Property LabelNuss() As System.Windows.Forms.Label
        Get
            Return uxlblNuss
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            uxlblNuss = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control TextBox de nombre.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control TextBox de nombre.")> _
    Public Property TextBoxNombre() As TextBoxI
        Get
            Return uxtxtNombre
        End Get
        Set(ByVal Value As TextBoxI)
            uxtxtNombre = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control TextBox de primer apellido.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control TextBox de primer apellido.")> _
    Public Property TextBoxPrimerApellido() As TextBoxI
        Get
            Return uxtxtPrimerApellido
        End Get
        Set(ByVal Value As TextBoxI)
            uxtxtPrimerApellido = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control TextBox de segundo apellido.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.Description("Obtiene el control TextBox de segundo apellido.")> _
   Public Property TextBoxSegundoApellido() As TextBoxI
        Get
            Return uxtxtSegundoApellido
        End Get
        Set(ByVal Value As TextBoxI)
            uxtxtSegundoApellido = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control DateTimePicker de fecha de nacimiento.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control DateTimePicker de fecha de nacimiento.")> _
    Public Property DateTimePickerFechaNacimiento() As DateTimePickerI
        Get
            Return uxpckFechaNacimiento
        End Get
        Set(ByVal Value As DateTimePickerI)
            ' The field is WithEvents, so assigning a new picker moves the ValueChanged handler to
            ' it. The panel's Controls collection is not changed.
            uxpckFechaNacimiento = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control ComboBox de sexo.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control ComboBox de sexo.")> _
    Public Property ComboBoxSexo() As ComboBoxI
        Get
            Return uxcmbSexo
        End Get
        Set(ByVal Value As ComboBoxI)
            uxcmbSexo = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el control TextBox de NUSS.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control TextBox de NUSS.")> _
    Public Property TextBoxNuss() As TextBoxI
        Get
            Return uxtxtNuss
        End Get
        Set(ByVal Value As TextBoxI)
            uxtxtNuss = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cargarán los datos automáticamente al iniciar.
    ''' </summary>
    ''' <remarks>Por defecto será True.</remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se cargarán los datos automáticamente al iniciar.")> _
    Public Property CargarDatosAlIniciar() As Boolean
        Get
            Return bCargarDatosAlIniciar
        End Get
        Set(ByVal Value As Boolean)
            bCargarDatosAlIniciar = Value
        End Set
    End Property
    ''' <summary>
    ''' When False, Cargar neither fills the sex list nor resets the birth date.
    ''' </summary>
    Dim bCargarDatosAlIniciar As Boolean = True

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los tipos
    ''' de sexo.
    ''' </summary>
    ''' <remarks>Por defecto será "up_fx_Tipos_Select".</remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los tipos de sexo.")> _
    Public Property ProcedimientoSexo() As String
        Get
            Return sProcedimientoSexo
        End Get
        Set(ByVal Value As String)
            sProcedimientoSexo = Value
        End Set
    End Property
    Dim sProcedimientoSexo As String = "up_fx_Tipos_Select"

    ''' <summary>
    ''' Obtiene o establece el nombre del miembro que se usa para mostrar los tipos de
    ''' sexo.
    ''' </summary>
    ''' <remarks>Por defecto será "Nombre".</remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre del miembro que se usa para mostrar los tipos de sexo.")> _
    Public Property MiembroMostrarSexo() As String
        Get
            Return sMiembroMostrarSexo
        End Get
        Set(ByVal Value As String)
            sMiembroMostrarSexo = Value
        End Set
    End Property
    Dim sMiembroMostrarSexo As String = "Nombre"

    ''' <summary>
    ''' Obtiene o establece el nombre del miembro que se usa para obtener el identificador 
    ''' de los tipos de sexo
    ''' </summary>
    ''' <remarks>Por defecto será "IdTipo".</remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los tipos de sexo.")> _
    Public Property MiembroValorSexo() As String
        Get
            Return sMiembroValorSexo
        End Get
        Set(ByVal Value As String)
            sMiembroValorSexo = Value
        End Set
    End Property
    Dim sMiembroValorSexo As String = "IdTipo"

    ''' <summary>
    ''' Colección de parámetros del procedimiento Select para cargar los tipos de sexo.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Colección de parámetros del procedimiento Select para cargar los tipos de sexo.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property ParametrosSelect() As Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal Value As Datos.MultiDataParametrosSelect)
            myGestorParametrosSelect = Value
        End Set
    End Property
    ''' <summary>
    ''' The designer fills this collection. Cargar passes a Clonar of its Parametros rather than the
    ''' collection itself.
    ''' </summary>
    Dim myGestorParametrosSelect As New Datos.MultiDataParametrosSelect

    ''' <summary>
    ''' Obtiene o establece si se añadirá el elemento sin asignar en los tipos de sexo.
    ''' </summary>
    ''' <remarks>Por defecto será False.</remarks>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se añadirá el elemento sin asignar en los tipos de sexo.")> _
    Public Property AnadirElementoSinAsignarSexo() As Boolean
        Get
            Return bAnadirElementoSinAsignarSexo
        End Get
        Set(ByVal Value As Boolean)
            bAnadirElementoSinAsignarSexo = Value
        End Set
    End Property
    Dim bAnadirElementoSinAsignarSexo As Boolean = False

    ''' <summary>
    ''' Cuando está en True habilita el modo CustomTable para permitir añadir elementos
    ''' de nombre-valor en tiempo de diseño para el ComboBox de sexo.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Cuando está en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño para el ComboBox de sexo.")> _
    Public Property UsarCustomTable() As Boolean
        Get
            ' There is no field of its own here. The value lives in the combo, so it depends on
            ' uxcmbSexo already existing.
            Return uxcmbSexo.UsarCustomTable
        End Get
        Set(ByVal value As Boolean)
            uxcmbSexo.UsarCustomTable = value
        End Set
    End Property

    ''' <summary>
    ''' Permite editar la colección de pares de nombre-valor para los elementos editados
    ''' en tiempo de diseño para el ComboBox de sexo.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    <System.ComponentModel.Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño para el ComboBox de sexo.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property CustomTable() As ComboBoxI.CustomTableI
        Get
            ' This is read from and written to the combo directly. It is serialized as content
            ' through this property.
            Return uxcmbSexo.CustomTable
        End Get
        Set(ByVal value As ComboBoxI.CustomTableI)
            uxcmbSexo.CustomTable = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se ocultara el control de Nuss.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se ocultara el control de Nuss.")> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property OcultarNuss() As Boolean
        Get
            ' The value is kept in its own field, because Control.Visible reads False while any
            ' parent is hidden too.
            Return bOcultarNuss
        End Get
        Set(ByVal value As Boolean)
            bOcultarNuss = value
            ' The label and the text box are always shown or hidden together.
            uxtxtNuss.Visible = Not (value)
            uxlblNuss.Visible = Not (value)
        End Set
    End Property
    Dim bOcultarNuss As Boolean = False
#End Region

    ''' <summary>
    ''' Both the form's BeforeLoad and the panel's Load can reach Inicializacion. This flag makes
    ''' whichever comes first do the loading and the other do nothing.
    ''' </summary>
    Protected bCargado As Boolean
#Region "Métodos"
    ''' <summary>
    ''' Realiza la carga de valores de los controles para su uso en controles en los que 
    ''' se utilice como contenedor, o en formularios. En el caso de utilizarse en otros 
    ''' contenedores, deberá llamarse al método manualmente.
    ''' </summary>
    Protected Overridable Sub Cargar()
        ' Each run of Cargar adds its handlers again. Only the bCargado check in Inicializacion
        ' keeps them from being attached twice, so overrides or direct calls must keep that guard
        ' in mind.
        If bCargarDatosAlIniciar Then
            ' The value is taken from Date.Today, independent of the current culture. The result is
            ' today at midnight, which raises ValueChanged and sets the tooltip to "0 años".
            uxpckFechaNacimiento.Value = Date.Today
            CargaCombo(uxcmbSexo, sProcedimientoSexo, _
                        sMiembroMostrarSexo, sMiembroValorSexo, True, bAnadirElementoSinAsignarSexo, _
                        myGestorParametrosSelect.Parametros.Clonar)
            AddHandler uxcmbSexo.LostFocus, AddressOf Comun.Eventos.ComboSeleccionaSiempre
        Else
            ' ComboEscribe is attached only when the data is not loaded automatically.
            ' ComboSeleccionaSiempre is attached on both branches.
            AddHandler uxcmbSexo.KeyPress, AddressOf Comun.Eventos.ComboEscribe
            AddHandler uxcmbSexo.LostFocus, AddressOf Comun.Eventos.ComboSeleccionaSiempre
            ' Setting SelectedIndex to 0 throws when the combo has no items. Inicializacion would
            ' swallow that, leaving bCargado False, so with CargarDatosAlIniciar off the combo
            ' must already hold at least one item.
            uxcmbSexo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Realiza la inicialización necesaria por parte de la clase padre. 
    ''' Cada vez que se modifique el valor de la propiedad padre debe llamarse al 
    ''' método Inicializacion() manualmente, salvo que en el control contenedor se lo 
    ''' haya programado manualmente.
    ''' </summary>
    Private Sub Inicializacion()
        Try
            'Se comprueba si el control ya está cargado para evitar doble carga
            If Not bCargado Then
                'Se coge el formulario del control.
                CogerFormulario()
                Cargar()
                ' This is set only after Cargar returns without error. If Cargar throws, the flag
                ' stays False and a later BeforeLoad or Load runs the whole initialization again.
                bCargado = True
            End If
        Catch
            'Vacio
        End Try
    End Sub
#End Region

    Protected WithEvents myParentControl As Control
    ''' <summary>
    ''' Because this is WithEvents, assigning it in CogerFormulario hooks BeforeLoad. A form that is
    ''' not a GalvaraForm leaves it Nothing, and initialization then comes only from Load.
    ''' </summary>
    Protected WithEvents myForm As Comun.ControlUX.GalvaraForm
#Region "Eventos"
    Private Sub PanelDatosPersonales_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BindingContextChanged
        Try
            ' The handler is wired by its Handles clause. Removing it here makes it run only on
            ' the first BindingContextChanged, which is used to capture the form early.
            RemoveHandler Me.BindingContextChanged, AddressOf PanelDatosPersonales_BindingContextChanged
            'Se comprueba si el control está en modo diseño
            If Not bCargado Then
                'Se coge el formulario del control.
                CogerFormulario()
            End If
        Catch
            'Vacío
        End Try
    End Sub

    Private Sub PanelDatosPersonales_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ParentChanged
        Try
            ' This runs only on the first ParentChanged, so later reparenting does not update
            ' myParentControl.
            RemoveHandler Me.ParentChanged, AddressOf PanelDatosPersonales_ParentChanged
            'Se coge el formulario del control.
            myParentControl = Me.Parent
        Catch
            'Vacío
        End Try
    End Sub

    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            ' This detaches from the current form, so initialization is attempted at most once per
            ' BeforeLoad.
            RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad
            ' At design time nothing is loaded, so the designer never runs the combo load.
            If Not GLOBAL_TiempoDiseno Then
                'Si ya está cargado, no se vuelve a cargar.
                If Not bCargado Then
                    Inicializacion()
                End If
            End If
        Catch
            'Vacío
        End Try
    End Sub

    Private Sub PanelDatosPersonales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If GLOBAL_TiempoDiseno Then
                ' This applies at design time only. At run time the designer-set BackColor is
                ' kept.
                Me.BackColor = Color.Transparent
            End If
            'Si ya está cargado, no se vuelve a cargar.
            If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                Inicializacion()
            End If
        Catch
            'Vacio
        End Try
    End Sub

#End Region

#Region "Metodos privados"
    Private WithEvents myToolTip As New ToolTip
    ''' <summary>
    ''' Recoge el formulario contenedor del control en una variable para poder ser usada posteriormente. 
    ''' Se pone en private para no tener que recodificar el llamado a la función 
    ''' cada vez que es usado. Se llama en el evento que se utilice para cargar el control. 
    ''' En este caso en el Load, pero podría ser el BindingContextChanged o el GotFocus. 
    ''' Se utiliza el evento Load porque este evento es llamado después de los eventos 
    ''' del control contenedor, salvo que lo llame antes el propio control contenedor. 
    ''' Cuidado con los controles contenedores que llaman este evento. Por ejemplo, 
    ''' un TabControl. Esto haría que el evento de Cargar se dispare cuando se carga 
    ''' el control, en vez de cuando se activa la pestaña en la que está el contenedor en el TabControl.
    ''' </summary>
    Private Sub CogerFormulario()
        If myForm Is Nothing Then
            ' FindForm returns Nothing until the panel sits on a form. While myForm is Nothing,
            ' later calls retry the lookup.
            Dim form As System.Windows.Forms.Form = Me.FindForm
            If form IsNot Nothing Then
                ' TryCast yields Nothing for other form types, so the lookup repeats on every call
                ' for them.
                myForm = TryCast(form, Comun.ControlUX.GalvaraForm)
            End If
        End If
    End Sub
#End Region

    Private Sub uxpckFechaNacimiento_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpckFechaNacimiento.ValueChanged
        ' The age counts completed birthdays. Born 31/12/2000, on 01/01/2001 it shows "0 años". A
        ' future date gives a negative number.
        Dim edad As Integer = Date.Today.Year - uxpckFechaNacimiento.Value.Year
        If uxpckFechaNacimiento.Value.Date > Date.Today.AddYears(-edad) Then edad -= 1
        myToolTip.SetToolTip(uxpckFechaNacimiento, edad & " años")
    End Sub

    Public Function Validar() As Boolean
        Try
            Validar = True
            ' The error is cleared first so that a NUSS that now passes does not keep the old
            ' message.
            uxErrorProvider.SetError(Me, String.Empty)
            ' Only 11 or 12 digits with nothing else are accepted. "12345678901" passes, while an
            ' empty string, "1234567890" (10 digits) or digits with spaces or dashes fail.
            If Not OcultarNuss AndAlso Not Datos.RegExp.ValidarExpresion(uxtxtNuss.Text, "^[0-9]{11,12}$") Then
                Validar = False
                ' The error is attached to the whole panel, not to the NUSS text box.
                uxErrorProvider.SetError(Me, "El NUSS no es correcto.")
            End If
        Catch
            ' Any exception counts as invalid. The error message may already have been cleared at
            ' that point.
            Validar = False
        End Try
    End Function

End Class
