Imports System.ComponentModel

''' <summary>
''' Clase que permite buscar un elemento en base a un conjunto de datos y con un combo como criterio.
''' </summary>
Public Class FiltroCombo
    Inherits Recursos.FiltroBase

#Region " Declaraciones "

    ''' <summary>
    ''' Evento que se lanza cuando los datos deben ser cargados en el combo siempre y cuando AutoCargarDatos = false.
    ''' </summary>
    Public Event DatosNecesitados(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que se ejecuta JUSTO antes del RowEnter del DataGrid, de tal forma que permite
    ''' decidir el valor del filtrado antes de que el DataGrid muestre los datos del dato seleccionado.
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que se lanza cuando cambia el valor seleccionado del combo.
    ''' </summary>
    Public Event SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que se lanza cuando el usuario ha modificado la selección (el SelectedIndexChanged se lanza inmediatamente al inicio).
    ''' </summary>
    Public Event SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que salta cuando el usuario escribe un caracter.
    ''' </summary>
    Public Event TextChangedComboBox(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que salta cuando el foco sale del control ComboBox.
    ''' </summary>
    Public Event LostFocusComboBox(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que salta cuando el control ComboBox detecta que se ha pulsado una tecla.
    ''' </summary>
    Public Event KeyUpComboBox(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Evento que se lanza con los datos han sido cargados (sólo se lanza si AutoCargarDatos = True).
    ''' </summary>
    Public Event DatosCargados(ByVal sender As Object, ByVal e As EventArgs)

    Private myCustomTable As New ComboBoxI.CustomTableI

    Private bAutoCargarDatos As Boolean
    Private sProcSelect As String
    Private sMiembroMostrar As String
    Private sMiembroValor As String
    Private bAnadirElementoSinAsignar As Boolean
    ''' <summary>
    ''' Serialized by the designer as content, so parameters set at design time are kept with the
    ''' form.
    ''' </summary>
    Private myGestorParametrosSelect As New Comun.Datos.MultiDataParametrosSelect

    Private bUsarCustomTable As Boolean
    ''' <summary>
    ''' Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <Description("Cuando está establecido en True habilita el modo CustomTable para permitir añadir elementos de nombre-valor en tiempo de diseño.")> _
    <DefaultValue(False)> _
    Public Property UsarCustomTable() As Boolean
        Get
            Return bUsarCustomTable
        End Get
        Set(ByVal Value As Boolean)
            bUsarCustomTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <Description("Permite editar la colección de pares de nombre-valor para los elementos editados en tiempo de diseño.")> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property CustomTable() As ComboBoxI.CustomTableI
        Get
            Return myCustomTable
        End Get
        Set(ByVal Value As ComboBoxI.CustomTableI)
            ' Replacing the collection takes effect in the combo only at the next Cargar, which
            ' copies the reference across.
            myCustomTable = Value
        End Set
    End Property

#Region " Propiedades - ComboBox "

    ''' <summary>
    ''' Obtiene el control ComboBox del filtro.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("Obtiene el control ComboBox del filtro.")> _
    <Browsable(False)> _
    Public ReadOnly Property [ComboBox]() As ComboBoxI
        Get
            ' Changes made directly on the inner combo reach the filter's cache only through its
            ' change events.
            Return uxcmbFiltro
        End Get
    End Property

    ''' <summary>
    ''' This holds the last value seen by uxcmbFiltro_SelectedValueChanged. It starts as Nothing, so
    ''' the first non-empty selection always raises SelectedValueChanged.
    ''' </summary>
    Private mySelectedValue As Object


    ''' <summary>
    ''' Cuando está establecido en True habilita el modo de selección mediante escritura.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Varios (ComboBox)")> _
    <Description("Cuando está establecido en True habilita el modo de selección mediante escritura.")> _
    Public Property UsarComboEscribe() As Boolean
        Get
            Return Me.uxcmbFiltro.UsarComboEscribe
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbFiltro.UsarComboEscribe = Value
            ' Only True forces the DropDown style; False leaves a DropDownStyle applied earlier.
            If Value Then Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        End Set
    End Property

    ''' <summary>
    ''' Cuando está establecido en True obliga al control a tener siempre un elemento
    ''' seleccionado.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Cuando está establecido en True obliga al control a tener siempre un elemento seleccionado.")> _
    Public Property SeleccionarSiempre() As Boolean
        Get
            Return Me.uxcmbFiltro.SeleccionarSiempre()
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbFiltro.SeleccionarSiempre = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el color del fondo del control cuando este obtiene el foco.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As Color
        Get
            Return Me.uxcmbFiltro.ColorFoco()
        End Get
        Set(ByVal Value As Color)
            Me.uxcmbFiltro.ColorFoco = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return Me.uxcmbFiltro.CambiarColorEnFoco()
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbFiltro.CambiarColorEnFoco() = Value
        End Set
    End Property


    ''' <summary>
    ''' Obtiene o establece si se cargará el combo con los valores Sí - 1, No - 0.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Obtiene o establece si se cargará el combo con los valores Sí - 1, No - 0.")> _
    Public Property CargarConSiNo() As Boolean
        Get
            Return Me.uxcmbFiltro.CargarConSiNo
        End Get
        Set(ByVal Value As Boolean)
            Me.uxcmbFiltro.CargarConSiNo = Value

            If Me.uxcmbFiltro.CargarConSiNo() = True Then
                ' Turning Yes/No mode on discards the custom name-value pairs. Turning it off does
                ' not bring them back.
                myCustomTable.Clear()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece un valor que especifica el estilo del cuadro combinado.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (ComboBox)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece un valor que especifica el estilo del cuadro combinado.")> _
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.uxcmbFiltro.DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            Me.uxcmbFiltro.DropDownStyle = Value
        End Set
    End Property

#End Region

#Region " Declaraciones - Acceso a Datos "

    ''' <summary>
    ''' Obtiene o establece si el control cargará los datos del ComboBox automáticamente.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Obtiene o establece si el control cargará los datos del ComboBox automáticamente.")> _
    Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal Value As Boolean)
            bAutoCargarDatos = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en
    ''' el ComboBox.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el ComboBox.")> _
    Public Property ProcSelect() As String
        Get
            Return sProcSelect
        End Get
        Set(ByVal Value As String)
            sProcSelect = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el ComboBox.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
     <Browsable(True)> _
    <Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el ComboBox.")> _
    Public Property MiembroMostrar() As String
        Get
            Return sMiembroMostrar
        End Get
        Set(ByVal Value As String)
            sMiembroMostrar = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el ComboBox.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el ComboBox.")> _
    Public Property MiembroValor() As String
        Get
            Return sMiembroValor
        End Get
        Set(ByVal Value As String)
            sMiembroValor = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el ComboBox.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el ComboBox.")> _
    Public Property AnadirElementoSinAsignar() As Boolean
        Get
            Return bAnadirElementoSinAsignar
        End Get
        Set(ByVal Value As Boolean)
            bAnadirElementoSinAsignar = Value
        End Set
    End Property

    ''' <summary>
    ''' Colección de parámetros del procedimiento Select.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Varios (acceso a datos)")> _
    <Browsable(True)> _
    <Description("Colección de parámetros del procedimiento Select.")> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property ParametrosSelect() As Comun.Datos.MultiDataParametrosSelect
        Get
            Return myGestorParametrosSelect
        End Get
        Set(ByVal value As Comun.Datos.MultiDataParametrosSelect)
            ' A collection assigned here is used from the next call to CargaDatos onwards.
            myGestorParametrosSelect = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Parametros() As Comun.Datos.GestorParametros
        Get
            'Antes de nada, controlamos que el nombre del parámetro no sea vacío.
            If sNombreParametro = String.Empty Then Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")

            ' When any condition fails the collection comes back empty, never Nothing. An empty
            ' NombreParametro throws before any check, even when the filter is unticked.
            Dim pars As New Comun.Datos.GestorParametros
            'Sólo debemos generar parámetros cuando:
            '   1) La propiedad GenerarParametros sea verdadera
            '   2) El filtro esté activo ( uxchkFiltro.Checked=True )
            '   3) Haya elementos en el combo ( uxcmbFiltro.Items.Count<>0 )
            If Me.GenerarParametros AndAlso Me.uxchkFiltro.Checked AndAlso Me.uxcmbFiltro.Items.Count <> 0 Then
                'Si se da alguno de los casos anteriores devolvemos NO el valor bruto seleccionado
                'en el Combo, si no el primer miembro del combo que he utilizado para ocultar
                'el identificador del elemento.
                pars.Add(sNombreParametro, Me.uxcmbFiltro.SelectedValue)
            End If
            Return pars
        End Get
    End Property

    ''' <summary>
    ''' Obtiene la cadena descriptiva de filtrado asociada este filtro.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            ' An unticked filter, an empty combo or GenerarCadenaFiltrado = False all yield
            ' String.Empty.
            Dim strFiltro As String = String.Empty
            'Sólo debemos generar alguna cadena cuando :
            '   1) La propiedad GenerarCadenaFiltrado sea verdadera
            '   2) El filtro esté activo ( uxchkFiltro.Checked=True )
            '   3) Haya elementos en el combo ( uxcmbFiltro.Items.Count<>0 )
            If Me.GenerarCadenaFiltrado AndAlso Me.uxchkFiltro.Checked AndAlso Me.uxcmbFiltro.Items.Count <> 0 Then
                'Si se da alguno de los casos anteriores añadimos la cadena generada
                Call Comun.ControlUX.CreaCadenaFiltro(strFiltro, Me.uxchkFiltro, Me.uxcmbFiltro)
            End If
            Return strFiltro
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor seleccionado del ComboBox.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene o establece el valor seleccionado del ComboBox.")> _
    Public Overrides Property Valor() As Object
        Get
            ' Valor returns the cached value, not the combo's live SelectedValue. It lags until
            ' one of the combo event handlers has run.
            Return Me.mySelectedValue
        End Get
        Set(ByVal Value As Object)
            ' The combo is written directly. The cache and SelectedValueChanged follow only
            ' through the combo's own change events.
            Me.uxcmbFiltro.SelectedValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Integer).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Integer).")> _
    Public ReadOnly Property ValorNullableOfInteger() As Nullable(Of Integer)
        Get
            Dim oSelectedValue As Nullable(Of Integer)

            oSelectedValue = Nothing

            ' A value is returned only when the filter is ticked and the cached value is numeric.
            ' Otherwise the result is Nothing when DevolverNulos is set. Failing that, it is -1
            ' for Yes/No combos, which matches neither 1 nor 0, and 0 for the rest. For example,
            ' ticked with "7" gives 7. Unticked, with CargarConSiNo set and DevolverNulos clear,
            ' it gives -1.
            If Me.Checked AndAlso IsNumeric(Me.mySelectedValue) Then
                oSelectedValue = CInt(Me.mySelectedValue)
            ElseIf Me.DevolverNulos Then
                oSelectedValue = Nothing
            Else
                oSelectedValue = CInt(IIf(Me.uxcmbFiltro.CargarConSiNo, -1, 0))
            End If

            Return oSelectedValue
        End Get
    End Property

    'Dcl. prop. para obtener valor de combo en Nullable(Of Byte)
    ''' <summary>
    ''' Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Byte).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor seleccionado del ComboBox con el tipo Nullable(Of Byte).")> _
    Public ReadOnly Property ValorNullableOfByte() As Nullable(Of Byte)
        Get
            Dim oSelectedValue As Nullable(Of Byte)

            oSelectedValue = Nothing

            If Me.Checked AndAlso IsNumeric(Me.mySelectedValue) Then
                ' CByte throws an OverflowException for numeric values outside 0 to 255. Unlike
                ' ValorNullableOfInteger, the fallback here is 0 even for Yes/No combos, which is
                ' the same as No.
                oSelectedValue = CByte(Me.mySelectedValue)
            Else
                If Me.DevolverNulos = True Then
                    oSelectedValue = Nothing
                Else
                    oSelectedValue = CByte(0)
                End If
            End If

            Return oSelectedValue
        End Get
    End Property

#End Region

#Region " Métodos y Funciones "

    Protected Overrides Sub Cargar()
        ' Nothing is synchronised or loaded at design time.
        If Not GLOBAL_TiempoDiseno Then

            'Fijar la propiedad UsarCustomTable en el ComboBox de acuerdo a la propiedad de este filtro para asegurar su sincronización.
            Me.uxcmbFiltro.UsarCustomTable = bUsarCustomTable

            'Asignar la referencia de la Colección del ComboBox al filtro para los casos en los que sea necesaria.
            Me.uxcmbFiltro.CustomTable = myCustomTable

            ' An unticked filter loads nothing here. Its load is deferred until the checkbox is
            ' ticked.
            If Me.Checked() = True Then
                'Si nos han indicado que carguemos los datos automáticamente
                If bAutoCargarDatos Then
                    'Llamamos al procedimiento que cargará los datos
                    Call CargaDatos()
                Else
                    RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
                End If
            End If
         End If
    End Sub

    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        Call Comun.ControlUX.CargaFiltro(Me.uxchkFiltro, Me.uxcmbFiltro)
        'Antes de llamar al procedimiento que cargará los datos, comprobamos si ya se ha cargado el formulario, 
        'ya que este evento salta continuamente durante la carga si el control koFiltra está
        'insertado en un formulario contenedor de toolbar.
        If GLOBAL_TiempoDiseno = False Then
            ' Data is loaded only once, while the combo is still empty. Re-ticking a filled combo
            ' keeps its items. bCargado stops a load from being triggered before Cargar has run.
            If Me.uxcmbFiltro.Items.Count = 0 AndAlso Me.bCargado = True Then
                'Si nos han indicado que carguemos los datos automáticamente
                If bAutoCargarDatos Then
                    'Llamamos al procedimiento que cargará los datos
                    Call CargaDatos()
                Else
                    RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
                End If
            End If
        End If
    End Sub

#Region " Eventos ComboBox "

    ''' <summary>
    ''' El valor SelectedIndexChanged se lanza de manera constante al principio del control cuando el proceso cambia 
    ''' el SelectedItem y la combinación SelectionChangeCommitted y SelectedIndexChanged sólo se lanza cuando es el
    ''' usuario el que efectúa el cambio.
    ''' ES POR eSTO que se lanza el evento SelectedIndexChanged el control para que NO se generen llamadas 
    ''' redundantes si el programador enlaza el control a través de ambos eventos (SelectionChangeCommitted y
    ''' SelectedIndexChanged).
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uxcmbFiltro_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.SelectedIndexChanged
        ' The cached value is synchronised before the event is raised, so handlers of
        ' SelectedIndexChanged already read the new selection through Valor.
        Call Me.uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Several combo events funnel into this routine. SelectedValueChanged is raised only when the
    ''' combo's value differs from the cached mySelectedValue, so repeated calls for one selection
    ''' change raise it once. The cache changes only here.
    ''' </summary>
    Private Sub uxcmbFiltro_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.SelectedValueChanged

        Try

            ' The Nothing transitions are tested before the DBNull ones and before the value
            ' comparison, so a change to or from an empty value never reaches that
            ' comparison.
            If Me.uxcmbFiltro.SelectedValue Is Nothing AndAlso Me.mySelectedValue IsNot Nothing Then
                Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf Me.mySelectedValue Is Nothing AndAlso Me.uxcmbFiltro.SelectedValue IsNot Nothing Then
                Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf Me.uxcmbFiltro.SelectedValue Is DBNull.Value AndAlso Me.mySelectedValue IsNot DBNull.Value Then
                Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf Me.mySelectedValue Is DBNull.Value AndAlso Me.uxcmbFiltro.SelectedValue IsNot DBNull.Value Then
                Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
                RaiseEvent SelectedValueChanged(sender, e)
            ElseIf Not Comun.Datos.IsNullOrNothing(Me.uxcmbFiltro.SelectedValue()) AndAlso _
                   Not Comun.Datos.IsNullOrNothing(Me.mySelectedValue) AndAlso _
                   Not Object.Equals(Me.uxcmbFiltro.SelectedValue(), Me.mySelectedValue) Then
                Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
                RaiseEvent SelectedValueChanged(sender, e)
            End If

        Catch ex As Exception
            Me.mySelectedValue = Me.uxcmbFiltro.SelectedValue()
            RaiseEvent SelectedValueChanged(sender, e)
        End Try

    End Sub

    Private Sub uxcmbFiltro_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbFiltro.SelectionChangeCommitted
        Call Me.uxcmbFiltro_SelectedValueChanged(sender, e)
        ' Synchronised first so handlers of SelectionChangeCommitted read the committed value
        ' through Valor.
        RaiseEvent SelectionChangeCommitted(sender, e)
    End Sub
    Private Sub uxcmbFiltro_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.TextChanged
        ' Text and key events resynchronise the cache as the user types, so a typed selection
        ' updates Valor without waiting for a commit.
        Call Me.uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent TextChangedComboBox(sender, e)
    End Sub
    Private Sub uxcmbFiltro_KeyUp(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.KeyUp
        Call Me.uxcmbFiltro_SelectedValueChanged(sender, e)
        RaiseEvent KeyUpComboBox(sender, e)
    End Sub
    Private Sub uxcmbFiltro_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles uxcmbFiltro.LostFocus
        ' Losing focus does not resynchronise the cached value.
        RaiseEvent LostFocusComboBox(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Rutina que permite obligar al filtro a cargar los datos del combo sea cual sea el valor de la propiedad
    ''' AutoCargarDatos.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub CargaDatos()
        Dim ex As Exception

        Try

            'Si nos han indicado que carguemos los datos automáticamente
            If bAutoCargarDatos Then

                'Primeramente mostramos el cursor de ocupado
                Me.Cursor = Cursors.WaitCursor

                'Comprobamos primeramente si hay conexión activa
                If GLOBAL_Conexion IsNot Nothing AndAlso Not String.IsNullOrEmpty(sProcSelect) Then

                    ' The previous data source is cleared before the combo is rebuilt from the
                    ' procedure.
                    Me.uxcmbFiltro.DataSource = Nothing

                    'Ahora llamamos al procedimiento que copntruirá el combo
                    Comun.ControlUX.CargaCombo(Me.uxcmbFiltro, _
                                               sProcSelect, _
                                               sMiembroMostrar, _
                                               sMiembroValor, _
                                               Me.uxcmbFiltro.UsarComboEscribe(), _
                                               bAnadirElementoSinAsignar, _
                                               Me.myGestorParametrosSelect.Parametros.Clonar())

                    'Forzamos el valor de sincronización para evitar de esta forma que el DataGrid
                    'sea modificado en el contenedor
                    Call uxcmbFiltro_SelectedValueChanged(Me, EventArgs.Empty)

                Else

                    ' A missing connection gives this same message. The exception is caught below
                    ' and logged, so the caller never sees it, the cursor is reset, and
                    ' DatosCargados is not raised.
                    Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")

                End If
                ' DatosCargados is raised only after a load that completed without exception.
                Me.Cursor = Cursors.Default
                RaiseEvent DatosCargados(Me, EventArgs.Empty)
            End If

        Catch ex
            Me.Cursor = Cursors.Default
            ' Every failure in loading ends here. The exception is logged and swallowed instead of
            ' rethrown.
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Rutina que permite obligar al filtro a cargar los datos del combo de forma manual sea cual
    ''' sea el valor de la propiedad AutoCargarDatos.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CargaDatosAhora()
        Dim bAuto As Boolean

        ' The caller's setting is saved so it can be restored after the forced load.
        bAuto = Me.bAutoCargarDatos

        Me.bAutoCargarDatos = True

        CargaDatos()

        ' This restore is not in a Finally block. It relies on CargaDatos handling its own
        ' exceptions.
        Me.bAutoCargarDatos = bAuto
    End Sub

#End Region

End Class
