' Provides a date filter control that pairs a filter checkbox (uxchkFiltro) with a DateTimePickerI
' (uxpckFiltro) and turns their state into database parameters, a descriptive filter string and a
' nullable date. The filter contributes a value only when the checkbox is ticked, and the picker's
' own check state then chooses between its date and a null. The picker's ValueChanged and
' LostFocus events are re-raised as the control's own events, and pressing F5 in the picker opens
' a dialog for choosing the initial-day type. ValorNullableOfDate reads the picker through Invoke
' when called off its owning thread.
Imports System.ComponentModel

<ToolboxItem(True)> _
Public Class FiltroDate
    Inherits FiltroBase


#Region "Eventos Públicos"

#Region "Eventos FiltroChecked <-> Date"
    ''' <summary>
    ''' Raised from the picker's ValueChanged handler, passing the picker as sender.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised whenever the picker loses focus, so containers can react without reaching into the
    ''' inner control.
    ''' </summary>
    Public Event LostFocusDateTimePicker(ByVal sender As Object, ByVal e As EventArgs)
#End Region


#End Region

#Region "Propiedades"

#Region "Exposición de propiedades de DateTimePickerI"
    <Description("Obtiene el control DateTimePicker del filtro."), Browsable(False)> _
Public ReadOnly Property DateTimePicker() As DateTimePickerI
        Get
            ' Hands out the inner picker itself, so callers can change any picker setting
            ' directly, not only those wrapped below.
            Return uxpckFiltro
        End Get
    End Property
#End Region


    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Parametros() As Comun.Datos.GestorParametros
        Get
            ' This check runs before GenerarParametros is consulted, so an empty name throws even
            ' when parameter generation is switched off.
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim parametrosFiltro As New Comun.Datos.GestorParametros
            ' There are three outcomes: generation off or checkbox unticked gives an empty
            ' collection; both checkbox and picker checked adds the picker's date; checkbox ticked
            ' with picker unchecked adds DBNull, so the filter stays active with a null date.
            If GenerarParametros Then
                If uxchkFiltro.Checked = True Then
                    If uxpckFiltro.Checked = True Then
                        ' The date is sent as a Date value, independent of the current culture's
                        ' format.
                        parametrosFiltro.Add(sNombreParametro, uxpckFiltro.Value)
                    Else
                        parametrosFiltro.Add(sNombreParametro, DBNull.Value)
                    End If
                End If
            End If

            Return parametrosFiltro
        End Get
    End Property


    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
        Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            ' Stays empty when string generation is off or the checkbox is unticked; otherwise
            ' CreaCadenaFiltro builds it from both controls.
            Dim cadena As String = String.Empty

            '-- Preparar la cadena de filtrado
            If GenerarCadenaFiltrado = True Then
                If uxchkFiltro.Checked = True Then
                    Comun.ControlUX.CreaCadenaFiltro(cadena, uxchkFiltro, uxpckFiltro)
                End If
            End If

            Return cadena
        End Get
    End Property


    <Browsable(False), Description("Obtiene o establece el valor del DateTimePicker."), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
Public Shadows Property Valor() As DateTime
        Get
            ' Returns the picker's date regardless of either check state; ValorNullableOfDate is
            ' the reader that honours them.
            Return uxpckFiltro.Value
        End Get
        Set(ByVal Valor As DateTime)
            Me.uxpckFiltro.Value = Valor
        End Set
    End Property


    <Browsable(False), Description("Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date)."), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorNullableOfDate() As Nullable(Of DateTime)
        Get
            Dim uxpckFiltroChecked As Boolean
            Dim uxpckFiltroValue As DateTime
            Dim fecha As Nullable(Of DateTime) = Nothing

            '-- Coge datos de los controles
            If uxpckFiltro.InvokeRequired Then
                ' Invoke returns Object, which is assigned to Boolean and Date by implicit
                ' conversion; the helper functions run on the picker's thread.
                uxpckFiltroChecked = uxpckFiltro.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroChecked))
                uxpckFiltroValue = uxpckFiltro.Invoke(New Comun.Threads.TareaBasicaRetorno(AddressOf CogeFiltroValor))
            Else
                uxpckFiltroChecked = uxpckFiltro.Checked
                uxpckFiltroValue = uxpckFiltro.Value
            End If


            ' Only when both checks are set is a date returned; for example, checkbox ticked but
            ' picker unchecked yields Nothing.
            If uxchkFiltro.Checked AndAlso uxpckFiltroChecked Then
                fecha = uxpckFiltroValue
            Else
                fecha = Nothing
            End If

            Return fecha
        End Get
    End Property

#Region "Exposición de propiedades de DateTimePickerI"
    ''' <summary>
    ''' This and the following properties forward straight to the picker and keep no state of their
    ''' own.
    ''' </summary>
    <Description("Obtiene o establece el formato de fecha y hora que se muestra en el control."), Browsable(True), _
    Category("Varios (DateTimePicker)")> _
    Public Property Format() As DateTimePickerFormat
        Get
            Return uxpckFiltro.Format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            uxpckFiltro.Format = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) means the designer only serializes this when it is set to False.
    ''' </summary>
    <Browsable(True), Category("Varios (DateTimePicker)"), Description("Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada."), _
     DefaultValue(True)> _
    Public Property ShowCheckBox() As Boolean
        Get
            Return uxpckFiltro.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            uxpckFiltro.ShowCheckBox = value
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Category("Varios (DateTimePicker)"), _
     Description("Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.")> _
Public Property DateChecked() As Boolean
        Get
            ' This is the picker's own check box, separate from uxchkFiltro, which switches the
            ' whole filter on or off.
            Return uxpckFiltro.Checked
        End Get
        Set(ByVal Value As Boolean)
            uxpckFiltro.Checked = Value
        End Set
    End Property

    <Description("Obtiene o establece el valor de día que se mostrará inicialmente."), Browsable(True), Category("Varios (DateTimePicker)")> _
    Public Property DiaInicial() As DateTimePickerI.TipoDiaInicial
        Get
            Return uxpckFiltro.DiaInicial
        End Get
        Set(ByVal value As DateTimePickerI.TipoDiaInicial)
            uxpckFiltro.DiaInicial = value
        End Set
    End Property


    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), Browsable(True), Category("Varios (DateTimePicker)")> _
    Public Property ColorFoco() As Color
        Get
            Return uxpckFiltro.ColorFoco
        End Get
        Set(ByVal value As Color)
            uxpckFiltro.ColorFoco = value
        End Set
    End Property

    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), Browsable(True), Category("Varios (DateTimePicker)"), _
DefaultValue(False)> _
Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxpckFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxpckFiltro.CambiarColorEnFoco = value
        End Set
    End Property
#End Region

#End Region

#Region "Métodos"

#Region "Métodos FiltroBase sobrecargados"
    ''' <summary>
    ''' Left empty because this filter has nothing to load.
    ''' </summary>
    Protected Overrides Sub Cargar()
    End Sub
#End Region

#End Region

#Region "Procedimientos de Evento"
    ''' <summary>
    ''' Cambia el color del control en función de si se ha chequeado o no el filtro.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        ' Runs on every checkbox change, giving CargaFiltro both controls so the picker's
        ' appearance follows the filter state.
        Call Comun.ControlUX.CargaFiltro(uxchkFiltro, uxpckFiltro)
    End Sub

    ''' <summary>
    ''' Lanza el evento ValueChanged del control
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub uxchkFiltro_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpckFiltro.ValueChanged
        ' Despite its name, this handler is attached to the picker's ValueChanged, not to the
        ' checkbox.
        RaiseEvent ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Lanza el evento LostFocusDateTimePicker del control
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub uxpckFiltro_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles uxpckFiltro.LostFocus
        RaiseEvent LostFocusDateTimePicker(sender, e)
    End Sub

    ''' <summary>
    ''' These two helpers serve as Invoke targets in ValorNullableOfDate, so the picker is read on
    ''' its owning thread.
    ''' </summary>
    Private Function CogeFiltroChecked() As Boolean
        Return uxpckFiltro.Checked
    End Function
    Private Function CogeFiltroValor() As Date
        Return uxpckFiltro.Value
    End Function

    ''' <summary>
    ''' Muestra el formulario para seleccionar el día inicial. Pulsando la tecla de función F5.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub uxpckFiltro_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxpckFiltro.KeyDown
        Try
            If e.KeyCode = Keys.F5 Then
                ' The dialog is seeded with the current day type and disposed by Using after it
                ' closes; a TipoDia of -1 leaves DiaInicial unchanged, and any other value is cast
                ' to TipoDiaInicial.
                Using frm As New AsignarFechaFiltroForm
                    frm.TipoDiaInicial = uxpckFiltro.DiaInicial
                    frm.ShowDialog()
                    If frm.TipoDia <> -1 Then
                        uxpckFiltro.DiaInicial = CType(frm.TipoDia, DateTimePickerI.TipoDiaInicial)
                    End If
                End Using
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so a failure while handling the key press does not
            ' propagate out of the event.
            Comun.ControlErrores.LogModulo(ex)
        End Try
    End Sub
#End Region


End Class
