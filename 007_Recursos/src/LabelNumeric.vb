' A labelled numeric input control that wraps an inner NumericUpDownI (uxnudFiltro) and
' republishes its value, formatting and range settings as designer properties, and relays its key,
' focus and value-change events under its own event names. Values come in through PonerValor,
' which reads the DataRow column named by sNombreCampo, or are reset by BorrarValor. They go out
' through Valor, the Nullable conversion properties and Enlaces, which pairs the value with the
' field and parameter names for saving. Maximum is cached in dcValorMaximo and written back to the
' inner control whenever it is read or set. PonerValor and BorrarValor share one rule for empty
' data: 0 when it fits the range, otherwise Minimum.
Imports Recursos.Comun

<System.ComponentModel.DefaultEvent("ValueChanged"), System.ComponentModel.ToolboxItem(True)> _
Public Class LabelNumeric
    Inherits Recursos.LabelBase

#Region " Declaraciones "

    ''' <summary>
    ''' Cached maximum, equal to the DefaultValue declared on Maximum; it is the source of truth
    ''' that the Maximum getter pushes back into the inner control.
    ''' </summary>
    Private dcValorMaximo As Decimal = 2147483646
    Private iTipoComparacion As Recursos.Comun.ControlUX.CadenaArgs = ControlUX.CadenaArgs.Igual

#End Region

#Region " Métodos Constructores "

    Public Sub New()
        ' Builds the child controls, uxnudFiltro among them, so this must run before any property
        ' below touches the inner control.
        Me.InitializeComponent()
    End Sub

#End Region

#Region " Declaración de Eventos "

    ''' <summary>
    ''' Each of these events is raised from a handler on the inner control with that control's
    ''' sender passed through unchanged, so subscribers receive the NumericUpDownI as sender, not
    ''' this LabelNumeric.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event KeyPressNumericUpDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyDownNumericUpDow(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event LostFocusNumericUpDown(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region " Propiedades Públicas "

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el control NumericUpDown asociado.")> _
    Public ReadOnly Property NumericUpDown() As NumericUpDownI
        Get
            ' Returns the live inner control; a Maximum set through it is overwritten the next
            ' time this wrapper's Maximum property is read.
            Return Me.uxnudFiltro
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene o establece el valor del NumericUpDown.")> _
    Public Shadows Property Valor() As Decimal
        Get
            ' With zero decimal places the value is passed through CInt, which rounds half to even
            ' before widening back to Decimal: 2.5 gives 2 and 3.5 gives 4. A value outside the
            ' Integer range makes CInt throw OverflowException.
            If uxnudFiltro.DecimalPlaces = 0 Then
                Return CInt(uxnudFiltro.Value)
            Else
                Return uxnudFiltro.Value
            End If
        End Get
        Set(ByVal Value As Decimal)
            ' No range check here; the assignment relies on the inner control's own Minimum and
            ' Maximum handling.
            uxnudFiltro.Value = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Description("Obtiene el valor del control (para uso interno).")> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            ' Hands the base class the same value as Valor, so it is also rounded when
            ' DecimalPlaces is 0.
            Return Valor
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Decimal).")> _
    Public ReadOnly Property ValorNullableOfDecimal() As System.Nullable(Of Decimal)
        Get
            ' The inner Value is a plain Decimal, so this and the other Nullable properties always
            ' return a value and never Nothing.
            Dim dcNullValor As New System.Nullable(Of Decimal)
            dcNullValor = uxnudFiltro.Value
            Return dcNullValor
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Single).")> _
    Public ReadOnly Property ValorNullableOfSingle() As System.Nullable(Of Single)
        Get
            Dim dcNullValor As New System.Nullable(Of Single)
            ' CSng keeps only about seven significant digits, so large or finely scaled decimals
            ' come back approximated.
            dcNullValor = CSng(uxnudFiltro.Value)
            Return dcNullValor
        End Get
    End Property


    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Double).")> _
    Public ReadOnly Property ValorNullableOfDouble() As System.Nullable(Of Double)
        Get
            Dim dcNullValor As New System.Nullable(Of Double)
            ' CDbl keeps about fifteen to sixteen significant digits; Decimal values with more
            ' digits lose precision.
            dcNullValor = CDbl(uxnudFiltro.Value)
            Return dcNullValor
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Integer).")> _
   Public ReadOnly Property ValorNullableOfInteger() As System.Nullable(Of Integer)
        Get
            Dim dcNullValor As New System.Nullable(Of Integer)
            ' Unlike Valor, this rounds regardless of DecimalPlaces: 7.5 gives 8 and 6.5 gives 6,
            ' and values beyond the Integer range throw OverflowException.
            dcNullValor = CInt(uxnudFiltro.Value)
            Return dcNullValor
        End Get
    End Property


    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Byte).")> _
    Public ReadOnly Property ValorNullableOfByte() As System.Nullable(Of Byte)
        Get
            Dim dcNullValor As New System.Nullable(Of Byte)
            ' CByte rounds and then requires 0 to 255; a value such as 300 or -1 throws
            ' OverflowException.
            dcNullValor = CByte(uxnudFiltro.Value)
            Return dcNullValor
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    Public Overrides ReadOnly Property Enlaces() As Recursos.Comun.Datos.GestorEnlaces
        Get
            ' Both names are validated before AutoGuardar is checked, so an empty field or
            ' parameter name throws even when nothing would be saved.
            If sNombreCampo = String.Empty Then
                Throw New System.Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If

            If sNombreParametro = String.Empty Then
                Throw New System.Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim oGestorEnlaces As New Recursos.Comun.Datos.GestorEnlaces

            ' When AutoGuardar is False the result is an empty GestorEnlaces rather than Nothing.
            If Me.AutoGuardar = True Then
                ' Add returns the new link, so the value is set on it in the same statement; using
                ' Valor means the saved value is rounded when DecimalPlaces is 0.
                oGestorEnlaces.Add(sNombreCampo, sNombreParametro).Valor = Me.Valor
            End If

            Return oGestorEnlaces

        End Get
    End Property

    ''' <summary>
    ''' These settings, and the ones that follow except Maximum, keep no state of their own: each
    ''' reads and writes the inner control, so designer values end up on uxnudFiltro.
    ''' </summary>
    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            Return uxnudFiltro.SeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxnudFiltro.SeleccionarTodoEnFoco = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Cuando está establecido en True, al introducir un punto se cambiará por una coma.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property CambiarPuntoPorComa() As Boolean
        Get
            Return uxnudFiltro.CambiarPuntoPorComa
        End Get
        Set(ByVal Value As Boolean)
            uxnudFiltro.CambiarPuntoPorComa = Value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            Return uxnudFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxnudFiltro.ColorFoco = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return Me.uxnudFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal Value As Boolean)
            Me.uxnudFiltro.CambiarColorEnFoco = Value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Indica cómo debe alinearse el texto en el cuadro de edición.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return uxnudFiltro.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            uxnudFiltro.TextAlign = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece la alineación de los botones Arriba y Abajo en el cuadro de número (también conocido como control de flechas).")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property UpDownAlign() As LeftRightAlignment
        Get
            Return Me.uxnudFiltro.UpDownAlign
        End Get
        Set(ByVal value As LeftRightAlignment)
            Me.uxnudFiltro.UpDownAlign = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece la alineación de las posiciones decimales que se van a mostrar en el cuadro de número (también conocido como control de flechas).")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property DecimalPlaces() As Integer
        Get
            Return Me.uxnudFiltro.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            Me.uxnudFiltro.DecimalPlaces = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece el valor en que se incrementa o se disminuye el cuadro de número (también conocido como control de flechas) cuando se hace clic en los botones Arriba o Abajo.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Increment() As Decimal
        Get
            Return Me.uxnudFiltro.Increment
        End Get
        Set(ByVal value As Decimal)
            Me.uxnudFiltro.Increment = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece el valor máximo del cuadro de número (también conocido como control de flechas).")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(2147483646)> _
    Public Property Maximum() As Decimal
        Get
            ' The getter writes before it returns, which keeps the inner control in step with
            ' dcValorMaximo. Any maximum set directly on the inner control is lost the next time
            ' this property is read, including when the designer reads it.
            uxnudFiltro.Maximum = dcValorMaximo
            Return dcValorMaximo
        End Get
        Set(ByVal value As Decimal)
            ' The field is updated first so the getter later reports and re-applies the same
            ' value.
            dcValorMaximo = value
            Me.uxnudFiltro.Maximum = dcValorMaximo
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece el valor mínimo permitido del cuadro de número (también conocido como control de flechas).")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Minimum() As Decimal
        Get
            ' Unlike Maximum, the minimum is not cached; it lives only on the inner control.
            Return Me.uxnudFiltro.Minimum
        End Get
        Set(ByVal value As Decimal)
            Me.uxnudFiltro.Minimum = value
        End Set
    End Property

    <System.ComponentModel.Category("Varios (NumericUpDown)")> _
    <System.ComponentModel.Description("Obtiene o establece un valor que indica si se mostrará un separador de miles en el cuadro de número (también conocido como control de flechas) cuando sea necesario.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property ThousandsSeparator() As Boolean
        Get
            Return Me.uxnudFiltro.ThousandsSeparator
        End Get
        Set(ByVal value As Boolean)
            Me.uxnudFiltro.ThousandsSeparator = value
        End Set
    End Property

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Empty override: the base class's loading step does nothing for this control.
    ''' </summary>
    Protected Overrides Sub Cargar()
    End Sub

#End Region

#Region " Manejadores de eventos privados "

    ''' <summary>
    ''' Each handler forwards the inner control's event, with its original sender and arguments, to
    ''' the matching public event.
    ''' </summary>
    Private Sub uxnudFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxnudFiltro.KeyDown
        RaiseEvent KeyDownNumericUpDow(sender, e)
    End Sub

    Private Sub uxnudFiltro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxnudFiltro.KeyPress
        RaiseEvent KeyPressNumericUpDown(sender, e)
    End Sub

    Private Sub uxnudFiltro_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxnudFiltro.ValueChanged
        RaiseEvent ValueChanged(sender, e)
    End Sub

    Private Sub uxnudFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxnudFiltro.LostFocus
        RaiseEvent LostFocusNumericUpDown(sender, e)
    End Sub

    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)

        ' A missing row is treated as a clear, so with IgnorarBorrarValor set the current value
        ' stays.
        If dataRow Is Nothing Then
            Me.BorrarValor()
            Exit Sub
        End If

        ' DataRow.Item throws ArgumentException when sNombreCampo is not a column of the row's
        ' table. The DBNull branch does not consult IgnorarBorrarValor, so a null field always
        ' resets the value.
        If dataRow.Item(Me.sNombreCampo) Is DBNull.Value Then

            ' Example: with Minimum -3 and Maximum 10 the value becomes 0; with Minimum 5 and
            ' Maximum 10 it becomes 5.
            If Datos.Between(0, uxnudFiltro.Minimum, uxnudFiltro.Maximum) Then
                Me.uxnudFiltro.Value = 0
                Exit Sub
            End If

            Me.uxnudFiltro.Value = Me.uxnudFiltro.Minimum
            Exit Sub

        End If

        ' IsNumeric also accepts numeric strings, and CDec parses them with the current culture,
        ' so a text column holding "12,5" can load as 12.5 where comma is the decimal separator.
        If IsNumeric(dataRow(Me.sNombreCampo)) Then
            Me.NumericUpDown.Value = CDec(dataRow(Me.sNombreCampo))

        Else
            ' Any non-null, non-numeric field value, such as a date or free text, ends here.
            Throw New ArgumentException("El argumento debe tener un valor DBNull o numérico.")
        End If

    End Sub

    ''' <summary>
    ''' When IgnorarBorrarValor is set, clearing leaves the current value untouched. Otherwise the
    ''' value is set to 0, or to Minimum when 0 lies outside Minimum..Maximum.
    ''' </summary>
    Public Overrides Sub BorrarValor()
        If Not IgnorarBorrarValor Then
            ' Applies the same 0-or-Minimum rule as the DBNull branch of PonerValor, so a cleared
            ' control and a null field show the same value.
            If Datos.Between(0, uxnudFiltro.Minimum, uxnudFiltro.Maximum) Then
                Me.NumericUpDown.Value = 0
            Else
                Me.NumericUpDown.Value = Me.uxnudFiltro.Minimum
            End If
        End If
    End Sub

#End Region

End Class
