' A numeric filter: a check box turns it on and an up-down box supplies the value. While the box
' is checked, Parametros returns that value under sNombreParametro and CadenaFiltrado builds the
' description using TipoComparacion. The ValorNullableOf getters give the value as nullable
' numbers; when the box is unchecked they give Nothing or 0, depending on DevolverNulos. Most
' other properties read and write the up-down box directly and keep no copy of their own. Its
' value-change and focus-loss events are raised again to the host.
Imports System.ComponentModel
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX

''' <summary>
''' ValueChanged is the default event, so double-clicking the filter in the designer wires up the
''' forwarded value change.
''' </summary>
<ToolboxItem(True), DefaultEvent("ValueChanged")> _
Public Class FiltroNumeric
    Inherits Recursos.FiltroBase

#Region "Atributos"
    ''' <summary>
    ''' Only CadenaFiltrado uses this comparison. Parametros passes the bare value alone.
    ''' </summary>
    Private iTipoComparacion As CadenaArgs = CadenaArgs.Igual
#End Region

#Region "Propiedades"

    <Description("Obtiene el control NumericUpDown del filtro.")> _
    <Browsable(False)> _
    Public ReadOnly Property NumericUpDown() As NumericUpDownI
        Get
            Return uxnudFiltro
        End Get
    End Property

    <Browsable(False)> _
    <Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Parametros() As GestorParametros
        Get
            ' This throws before GenerarParametros or the check box is tested, so an empty name
            ' fails even when no parameter would be added.
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim cu As New GestorParametros
            If GenerarParametros Then
                If uxchkFiltro.Checked Then
                    ' The Decimal value is added unchanged. When the box is unchecked, the
                    ' returned set is empty and holds no null entry.
                    cu.Add(sNombreParametro, uxnudFiltro.Value)
                End If
            End If

            Return cu
        End Get
    End Property

    <Browsable(False)> _
    <Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            Dim sCadenaFiltrado As String = String.Empty

            If GenerarCadenaFiltrado Then
                If uxchkFiltro.Checked Then
                    ' The comparison type goes into the description, so "Igual" and other
                    ' comparisons of the same value describe differently.
                    CreaCadenaFiltro(sCadenaFiltrado, uxchkFiltro, uxnudFiltro, iTipoComparacion)
                End If
            End If

            Return sCadenaFiltrado
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene o establece el valor del NumericUpDown.")> _
    Public Shadows Property Valor() As Decimal
        Get
            Return uxnudFiltro.Value
        End Get
        Set(ByVal value As Decimal)
            uxnudFiltro.Value = value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Decimal).")> _
    Public ReadOnly Property ValorNullableOfDecimal() As Nullable(Of Decimal)
        Get
            ' Checked gives the value. Unchecked gives Nothing when DevolverNulos is set and 0
            ' otherwise, so an inactive filter can be told apart from a real 0 only with
            ' DevolverNulos on.
            ValorNullableOfDecimal = Nothing

            If Me.Checked Then
                ValorNullableOfDecimal = uxnudFiltro.Value
            ElseIf DevolverNulos Then
                ValorNullableOfDecimal = Nothing
            Else
                ValorNullableOfDecimal = 0
            End If
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Single).")> _
    Public ReadOnly Property ValorNullableOfSingle() As Nullable(Of Single)
        Get
            ValorNullableOfSingle = Nothing

            If Me.Checked Then
                ' Converting from Decimal to Single can lose precision: 0.1 comes back as the
                ' nearest Single, not exactly 0.1.
                ValorNullableOfSingle = uxnudFiltro.Value
            ElseIf DevolverNulos Then
                ValorNullableOfSingle = Nothing
            Else
                ValorNullableOfSingle = 0
            End If
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Double).")> _
    Public ReadOnly Property ValorNullableOfDouble() As Nullable(Of Double)
        Get
            ValorNullableOfDouble = Nothing

            If Me.Checked Then
                ' Double keeps more digits than Single but is still binary, so decimal fractions
                ' such as 0.1 come back as the nearest Double.
                ValorNullableOfDouble = uxnudFiltro.Value
            ElseIf DevolverNulos Then
                ValorNullableOfDouble = Nothing
            Else
                ValorNullableOfDouble = 0
            End If
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Integer).")> _
    Public ReadOnly Property ValorNullableOfInteger() As Nullable(Of Integer)
        Get
            ValorNullableOfInteger = Nothing

            If Me.Checked Then
                ' The implicit Decimal-to-Integer conversion rounds ties to the even integer, so
                ' 2.5 gives 2 and 3.5 gives 4. Values outside the Integer range throw
                ' OverflowException.
                ValorNullableOfInteger = uxnudFiltro.Value
            ElseIf DevolverNulos Then
                ValorNullableOfInteger = Nothing
            Else
                ValorNullableOfInteger = 0
            End If
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Obtiene el valor del NumericUpDown con el tipo Nullable(Of Byte).")> _
    Public ReadOnly Property ValorNullableOfByte() As Nullable(Of Byte)
        Get
            ValorNullableOfByte = Nothing

            If Me.Checked Then
                ' Uses the same rounding as the Integer getter. Reading it while the box is
                ' checked succeeds only when the rounded value is 0 to 255; otherwise it throws
                ' OverflowException.
                ValorNullableOfByte = uxnudFiltro.Value
            ElseIf DevolverNulos Then
                ValorNullableOfByte = Nothing
            Else
                ValorNullableOfByte = 0
            End If
        End Get
    End Property

    <Description("Obtiene o establece el tipo de comparación de texto que se hará en la BB.DD.")> _
    <Browsable(True)> _
    Public Property TipoComparacion() As CadenaArgs
        Get
            Return iTipoComparacion
        End Get
        Set(ByVal value As CadenaArgs)
            iTipoComparacion = value
        End Set
    End Property

    ''' <summary>
    ''' Each property from here through ThousandsSeparator forwards straight to uxnudFiltro. Setting
    ''' one here or on the NumericUpDown property changes the same state.
    ''' </summary>
    <Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            SeleccionarTodoEnFoco = uxnudFiltro.SeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxnudFiltro.SeleccionarTodoEnFoco = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Cuando está establecido en True, al introducir un punto se cambiará por una coma.")> _
    <DefaultValue(True)> _
    Public Property CambiarPuntoPorComa() As Boolean
        Get
            CambiarPuntoPorComa = uxnudFiltro.CambiarPuntoPorComa
        End Get
        Set(ByVal value As Boolean)
            uxnudFiltro.CambiarPuntoPorComa = value
        End Set
    End Property

    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    <Browsable(True)> _
    <Category("Varios (NumericUpDown)")> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            ColorFoco = uxnudFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxnudFiltro.ColorFoco = value
        End Set
    End Property

    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            CambiarColorEnFoco = uxnudFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxnudFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Indica cómo debe alinearse el texto en el cuadro de edición.")> _
    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            TextAlign = uxnudFiltro.TextAlign
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            uxnudFiltro.TextAlign = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece la alineación de los botones Arriba y Abajo en el cuadro de número (también conocido como control de flechas).")> _
    Public Property UpDownAlign() As System.Windows.Forms.LeftRightAlignment
        Get
            UpDownAlign = uxnudFiltro.UpDownAlign
        End Get
        Set(ByVal value As System.Windows.Forms.LeftRightAlignment)
            uxnudFiltro.UpDownAlign = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece la alineación de las posiciones decimales que se van a mostrar en el cuadro de número (también conocido como control de flechas).")> _
    Public Property DecimalPlaces() As Integer
        Get
            DecimalPlaces = uxnudFiltro.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            uxnudFiltro.DecimalPlaces = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el valor en que se incrementa o se disminuye el cuadro de número (también conocido como control de flechas) cuando se hace clic en los botones Arriba o Abajo.")> _
    Public Property Increment() As Decimal
        Get
            Increment = uxnudFiltro.Increment
        End Get
        Set(ByVal value As Decimal)
            uxnudFiltro.Increment = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el valor máximo del cuadro de número (también conocido como control de flechas).")> _
    Public Property Maximum() As Decimal
        Get
            Maximum = uxnudFiltro.Maximum
        End Get
        Set(ByVal value As Decimal)
            uxnudFiltro.Maximum = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece el valor mínimo permitido del cuadro de número (también conocido como control de flechas).")> _
    Public Property Minimum() As Decimal
        Get
            Minimum = uxnudFiltro.Minimum
        End Get
        Set(ByVal value As Decimal)
            uxnudFiltro.Minimum = value
        End Set
    End Property

    <Category("Varios (NumericUpDown)")> _
    <Browsable(True)> _
    <Description("Obtiene o establece un valor que indica si se mostrará un separador de miles en el cuadro de número (también conocido como control de flechas) cuando sea necesario.")> _
    Public Property ThousandsSeparator() As Boolean
        Get
            ThousandsSeparator = uxnudFiltro.ThousandsSeparator
        End Get
        Set(ByVal value As Boolean)
            uxnudFiltro.ThousandsSeparator = value
        End Set
    End Property

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Raised with the inner up-down box as sender, not the filter, so handlers receive a
    ''' NumericUpDownI rather than a FiltroNumeric.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raised from the up-down box's LostFocus, again with that box as sender.
    ''' </summary>
    Public Event LostFocusNumericUpDown(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Left empty because this filter has no lookup data to load; its only input is the up-down
    ''' value.
    ''' </summary>
    Protected Overrides Sub Cargar()
    End Sub

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Every toggle, on or off, goes to CargaFiltro with both the check box and the up-down box.
    ''' </summary>
    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        CargaFiltro(uxchkFiltro, uxnudFiltro)
    End Sub

    ''' <summary>
    ''' Hosts can listen on the filter instead of the inner control; the inner sender and arguments
    ''' pass through unchanged.
    ''' </summary>
    Private Sub uxnudFiltro_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxnudFiltro.ValueChanged
        RaiseEvent ValueChanged(sender, e)
    End Sub

    Private Sub uxnudFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxnudFiltro.LostFocus
        RaiseEvent LostFocusNumericUpDown(sender, e)
    End Sub

#End Region

End Class
