' Wraps a date picker (uxpckFiltro) as a labelled control that reads and writes one database
' field. Most properties pass straight through to the picker. The picker's check box decides
' whether there is a value at all: when it is unchecked, ValorNullableOfDate returns an empty
' Nullable and Enlaces stores DBNull. PonerValor loads a DataRow column into the picker and sets
' the check state from DBNull, and BorrarValor resets the starting day. The picker's value and
' focus events are raised again under this control's own event names.
Imports System.ComponentModel
<System.ComponentModel.ToolboxItem(True)> _
Public Class LabelDate

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "   PROPIEDADES"

    ''' <summary>
    ''' Raised from the picker's ValueChanged handler. The sender passed on is the inner picker, not
    ''' this control.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised when the inner picker loses focus. The picker is passed as sender.
    ''' </summary>
    Public Event LostFocusDateTimePicker(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event GotFocusDateTimePicker(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Exposes the inner picker itself, so callers can reach members not wrapped here. PonerValor
    ''' also writes through it.
    ''' </summary>
    <Browsable(False)> _
    <Description("Obtiene el control DateTimePicker asociado.")> _
    Public ReadOnly Property DateTimePicker() As DateTimePickerI
        Get
            Return uxpckFiltro
        End Get
    End Property

    ''' <summary>
    ''' Shadows the inherited member, so code that holds this control through a base-class reference
    ''' does not reach this property. ValorInterno below covers that case. The date is returned even
    ''' when the check box is cleared.
    ''' </summary>
    <Browsable(False)> _
    <Description("Obtiene o establece el valor del DateTimePicker.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Valor() As System.DateTime
        Get
            Return uxpckFiltro.Value
        End Get
        Set(ByVal value As System.DateTime)
            uxpckFiltro.Value = value
        End Set
    End Property

    <Browsable(False)> _
    <Description("Obtiene el valor del control (para uso interno).")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            Return Valor
        End Get
    End Property

    ''' <summary>
    ''' Maps the check box to presence. When checked, it returns the picker date. When unchecked, it
    ''' returns a Nullable with HasValue False, whatever date the picker still shows.
    ''' </summary>
    <Browsable(False)> _
    <Description("Obtiene el valor del DateTimePicker con el tipo Nullable(Of Date).")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorNullableOfDate() As Nullable(Of Date)
        Get
            Dim aRetorno As New Nullable(Of Date)
            'Si no está chequeado que retorne un Nullable equivalente a null.
            If uxpckFiltro.Checked Then
                'Supuesto que hay valor, casteamos explícitamente a Nullable(Of Date) por si cambia el tipo de Value al cambiar UserCulture.
                aRetorno = CType(uxpckFiltro.Value, Date?)
            Else
                aRetorno = Nothing
            End If
            Return aRetorno
        End Get
    End Property

    ''' <summary>
    ''' Both names are required even when AutoGuardar is False, so a control without them throws on
    ''' every read. In VB, comparing Nothing with String.Empty gives True, so an unset name throws
    ''' as well.
    ''' </summary>
    <Browsable(False)> _
    <Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Enlaces() As Comun.Datos.GestorEnlaces
        Get
            If sNombreCampo = String.Empty Then
                Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            Dim mcolEnlaces As New Comun.Datos.GestorEnlaces
            ' With AutoGuardar off, the collection comes back empty; with it on, it holds exactly
            ' one link. If the box is checked, the link value is the shown DateTime. If it is
            ' unchecked, the value is DBNull.Value, so the column is written as null and not as
            ' the date still displayed.
            If AutoGuardar Then
                'Existe el valor?
                If uxpckFiltro.Checked Then
                    mcolEnlaces.Add(sNombreCampo, sNombreParametro).Valor = Valor
                Else
                    mcolEnlaces.Add(sNombreCampo, sNombreParametro).Valor = DBNull.Value
                End If

            End If
            Return mcolEnlaces

        End Get
    End Property

    <Description("Obtiene o establece el formato de fecha y hora que se muestra en el control.")> _
    <Category("Varios (DateTimePicker)")> _
    <Browsable(True)> _
  Public Property Format() As System.Windows.Forms.DateTimePickerFormat
        Get
            Return uxpckFiltro.Format
        End Get
        Set(ByVal value As System.Windows.Forms.DateTimePickerFormat)
            uxpckFiltro.Format = value
        End Set
    End Property

    <Browsable(True)> _
    <Category("Varios (DateTimePicker)")> _
    <Description("Obtiene o establece un valor que indica si se muestra una casilla de verificación a la izquierda de la fecha seleccionada.")> _
    <DefaultValue(True)> _
    Public Property ShowCheckBox() As Boolean
        Get
            Return uxpckFiltro.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            uxpckFiltro.ShowCheckBox = value
        End Set
    End Property

    <Browsable(True)> _
    <Category("Varios (DateTimePicker)")> _
    <Description("Obtiene o establece un valor que indica si la propiedad System.Windows.Forms.DateTimePicker.Value se ha establecido con un valor de fecha y hora válido, y si el valor mostrado se puede actualizar.")> _
    <DefaultValue(True)> _
    Public Property DateChecked() As Boolean
        Get
            Return uxpckFiltro.Checked
        End Get
        Set(ByVal value As Boolean)
            uxpckFiltro.Checked = value
        End Set
    End Property

    <Browsable(True)> _
  <Description("Obtiene o establece el valor de día que se mostrará inicialmente.")> _
  <Category("Varios (DateTimePicker)")> _
  Public Property DiaInicial() As DateTimePickerI.TipoDiaInicial
        Get
            Return uxpckFiltro.DiaInicial
        End Get
        Set(ByVal value As DateTimePickerI.TipoDiaInicial)
            uxpckFiltro.DiaInicial = value
        End Set
    End Property
    <Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
  <Category("Varios (DateTimePicker)")> _
  <Browsable(True)> _
   Public Property ColorFoco() As System.Drawing.Color
        Get
            Return uxpckFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxpckFiltro.ColorFoco = value
        End Set
    End Property

    <Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <Category("Varios (DateTimePicker)")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxpckFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxpckFiltro.CambiarColorEnFoco = value
        End Set
    End Property

#End Region

#Region "   MÉTODOS PRIVADOS"
    ''' <summary>
    ''' Has no body: unlike the list control, this control fetches no data before use.
    ''' </summary>
    Protected Overrides Sub Cargar()
    End Sub


#End Region

#Region "   MÉTODOS PÚBLICOS"

    ''' <summary>
    ''' Attached through Handles to the picker's ValueChanged, whatever its name suggests, and
    ''' forwards sender and arguments unchanged.
    ''' </summary>
    Private Sub uxchkFiltro_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckFiltro.ValueChanged
        RaiseEvent ValueChanged(sender, e)
    End Sub

    Private Sub uxpckFiltro_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckFiltro.LostFocus
        RaiseEvent LostFocusDateTimePicker(sender, e)
    End Sub

    Private Sub uxpckFiltro_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckFiltro.GotFocus
        RaiseEvent GotFocusDateTimePicker(sender, e)
    End Sub

    ''' <summary>
    ''' A null row goes through BorrarValor, so IgnorarBorrarValor also decides whether loading
    ''' Nothing changes anything. Reading the column throws if sNombreCampo is not a column of the
    ''' row's table.
    ''' </summary>
    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        'Se necesita el tratamiento explícito del valor DBNull.Value.

        If dataRow Is Nothing Then
            Me.BorrarValor()
            Exit Sub
        End If

        ' DBNull only clears the check box. The previous date stays visible, but
        ' ValorNullableOfDate and Enlaces then treat the field as empty.
        If dataRow.Item(sNombreCampo) Is DBNull.Value Then
            DateTimePicker.Checked = False
        Else
            ' A DateTime, or a string that parses as a date, passes IsDate and is converted by
            ' CDate. Anything IsDate rejects raises ArgumentException before the check state is
            ' touched.
            If IsDate(dataRow.Item(sNombreCampo)) Then
                DateTimePicker.Value = CDate(dataRow.Item(sNombreCampo))
            Else
                'Objeto extraño
                Throw New ArgumentException("El argumento debe tener un valor DBNull o una fecha válida.")
            End If
            ' Set after Value, so a row holding a date always leaves the control marked as having
            ' a value.
            DateTimePicker.Checked = True

        End If
    End Sub

    ''' <summary>
    ''' Only the starting day is restored through RestablecerDiaInicial. The check box is left as it
    ''' was.
    ''' </summary>
    Public Overrides Sub BorrarValor()
        'Si la propiedad IgnorarBorrarValor está establecida en True, salimos sin borrar el control.
        '===============================================================================
        If Not IgnorarBorrarValor Then
            uxpckFiltro.RestablecerDiaInicial()
        End If

    End Sub

#End Region

End Class
